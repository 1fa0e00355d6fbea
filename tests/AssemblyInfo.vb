' The phone stand-in, the registry and the windows are shared by the whole process: tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
