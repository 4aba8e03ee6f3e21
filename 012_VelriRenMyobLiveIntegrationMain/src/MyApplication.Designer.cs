namespace VelriRen.MyobLiveIntegration.Main
{
	using System.CodeDom.Compiler;
	using System.ComponentModel;
	using System.Diagnostics.CodeAnalysis;
	using System.Runtime.CompilerServices;
	using Microsoft.VisualBasic;
	using Microsoft.VisualBasic.ApplicationServices;
	using Microsoft.VisualBasic.MyServices.Internal;


	namespace My
	{
		[GeneratedCode("MyTemplate", "12.0.0.0"), EditorBrowsable(EditorBrowsableState.Never)]
		internal class MyApplication : ConsoleApplicationBase
		{
			public MyApplication()
			{
			}
		}
	}
}
