' Windows Forms under Mono runs on one UI thread: the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
