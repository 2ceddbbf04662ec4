Partial Class Calender
    Inherits System.Windows.Forms.UserControl

    Public Panel() As System.Windows.Forms.Panel
    Public PictureBox() As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Note1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnWildlife As System.Windows.Forms.Button
    Friend WithEvents btnHideDays As System.Windows.Forms.Button
    Friend WithEvents Bar As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
