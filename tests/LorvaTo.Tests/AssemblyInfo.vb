' WinForms under Mono does not stand forms created on two threads at once: the tests run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
