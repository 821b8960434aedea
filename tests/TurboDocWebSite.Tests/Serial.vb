' The tests share one host and its databases: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
