' The program keeps its state in module globals (the open book, the settings), so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
