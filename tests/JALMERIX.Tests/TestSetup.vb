' The program keeps its state in GlobalVar and runs each log's forms on their own threads, so the
' tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
