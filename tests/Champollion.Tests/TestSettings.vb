' The tests share the registry (the media slots, taken in order) and the modules' state: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
