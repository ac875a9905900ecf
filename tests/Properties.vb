' The windows of the program and its libraries share one screen and one set of files.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
