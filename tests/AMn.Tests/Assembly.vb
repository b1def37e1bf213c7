' The tests share one display and the program's default forms, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
