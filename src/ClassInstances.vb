''' <summary>
''' Single MustHave and ToolGeneral instances, built when the module loads.
''' </summary>
Module ClassInstances
	Friend FSMustHave As New MustHave
	Friend FSToolGeneral As New ToolGeneral
End Module
