' The forms share one message loop and one serial line, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
