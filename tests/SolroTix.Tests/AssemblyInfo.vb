' The add-in keeps its state in shared fields, as Excel runs one add-in per process: tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
