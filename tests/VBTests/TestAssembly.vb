' The tests share process-wide state (Mono's emulated registry, My.Settings, the add-in's globals
' and the stand-in Word application), so they run one class at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
