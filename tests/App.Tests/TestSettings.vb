' Windows Forms under Mono runs on one thread at a time: the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
