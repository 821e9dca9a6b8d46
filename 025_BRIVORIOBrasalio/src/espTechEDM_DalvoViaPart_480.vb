Option Compare Text


Partial Public Class espTechEDM_DalvoViaPart_480
	Inherits BaseTech


	''' <summary>
	''' These four overrides have empty bodies, so each hook does nothing, and since none calls
	''' MyBase, any BaseTech implementation of them is skipped.
	''' </summary>
	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
	End Sub

	''' <summary>
	''' A Sub without an access modifier is Public in a class, so every CL sub here can be called
	''' from outside, and each one is empty.
	''' </summary>
	Sub CL7()
	End Sub

	Sub CL304()
	End Sub

	Sub CL604()
	End Sub


	Sub CL613()
	End Sub

	Sub CL639()
	End Sub

	Sub CL638()
	End Sub

	Sub CL637()
	End Sub

	Sub CL636()
	End Sub

	Sub CL635()
	End Sub

	Sub CL634()
	End Sub

	Sub CL633()
	End Sub

	Sub CL632()
	End Sub

	Sub CL631()
	End Sub

	Sub CL142()
	End Sub

	Sub CL141()

	End Sub

	Sub CL5315()
	End Sub


	Sub CL5314()
	End Sub

	Sub CL159()
	End Sub

       Sub CL158()
       End Sub

       Sub CL157()

       End Sub

	Sub CL154()
	End Sub

	Sub CL153()

	End Sub

	Sub CL152()
	End Sub

	Sub CL176()

	End Sub

	Sub CL219()
	End Sub

	Sub CL220()

	End Sub
End Class
