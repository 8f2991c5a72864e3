' Runs every test on one thread after the other: Windows Forms under Mono keeps its windows per thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
