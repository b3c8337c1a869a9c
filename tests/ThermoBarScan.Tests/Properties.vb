' The tests share one display and one set of device stand-ins, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
