' The parts' forms and databases are driven from one thread at a time: under Mono, windows and SQLite used from
' several test threads at once hang the run.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
