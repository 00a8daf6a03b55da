' The program keeps its data in module globals (IAPDW1), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
