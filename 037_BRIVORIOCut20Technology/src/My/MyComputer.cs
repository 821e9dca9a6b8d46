using Microsoft.VisualBasic.Devices;
using System.Diagnostics;

namespace BRIVORIO.Cut20Technology.My
{
	[System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "10.0.0.0"), System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
	internal class MyComputer : Computer
	{
		[DebuggerHidden, System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
		public MyComputer()
		{
		}
	}
}
