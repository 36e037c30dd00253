' The tests share one program state (the form's Shared fields and its files), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
