Imports Xunit

' The parts keep their state in modules (the settings object, the open sessions) and in the
' registry, as the programs do, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
