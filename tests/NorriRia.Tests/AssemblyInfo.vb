Imports Xunit

' The add-in keeps its state in shared modules (publicvars, My.Settings, the current module
' instances), as it does inside Excel, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
