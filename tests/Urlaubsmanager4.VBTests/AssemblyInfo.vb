' The tests share the program's singletons and forms: run one class at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
