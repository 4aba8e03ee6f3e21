namespace VelriRen.MyobLiveIntegration.Main
{
	using System.CodeDom.Compiler;
	using System.ComponentModel;
	using System.Diagnostics;
	using System.Diagnostics.CodeAnalysis;
	using System.Runtime.CompilerServices;
	using Microsoft.VisualBasic.Devices;


	namespace My
	{
		[GeneratedCode("MyTemplate", "12.0.0.0"), EditorBrowsable(EditorBrowsableState.Never)]
		internal class MyComputer : Computer
		{
			[DebuggerHidden, EditorBrowsable(EditorBrowsableState.Never)]
			public MyComputer()
			{
				
			}
		}
	}
}
