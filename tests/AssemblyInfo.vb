' The tests share one serial line and one UI thread, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
