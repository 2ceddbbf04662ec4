' WinForms tests share one UI thread's state: run them one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
