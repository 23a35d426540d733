using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.MyServices.Internal;

namespace SytaVan.My
{
	[HideModuleName()]
	[GeneratedCode("MyTemplate", "8.0.0.0")]
	[StandardModule()]
	internal sealed class MyProject
	{
		
		[ComVisible(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		internal sealed class ThreadSafeObjectProvider<T> where T : new()
		{
			
			private readonly ContextValue<T> m_Context = new ContextValue<T>();
			
			internal T GetInstance
			{
				[DebuggerHidden()]
				get
				{
					T Instance = m_Context.Value;
					if ((object)Instance == null)
					{
						Instance = new T();
						m_Context.Value = Instance;
					}
					return Instance;
				}
			}
		}
		
		[EditorBrowsable(EditorBrowsableState.Never)]
		[MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
		internal sealed class MyWebServices
		{
			
			[EditorBrowsable(EditorBrowsableState.Never)]
			[DebuggerHidden()]
			public override bool Equals(object o)
			{
				return base.Equals(RuntimeHelpers.GetObjectValue(o));
			}
			
			[EditorBrowsable(EditorBrowsableState.Never)]
			[DebuggerHidden()]
			public override int GetHashCode()
			{
				return base.GetHashCode();
			}
			
			[EditorBrowsable(EditorBrowsableState.Never)]
			[DebuggerHidden()]
			internal new Type GetType()
			{
				return typeof(MyProject.MyWebServices);
			}
			
			[EditorBrowsable(EditorBrowsableState.Never)]
			[DebuggerHidden()]
			public override string ToString()
			{
				return base.ToString();
			}
			
			[DebuggerHidden()]
			private static T Create__Instance__<T>(T instance) where T : new()
			{
				if ((object)instance == null)
					return new T();
				else
					{
						return instance;
					}
			}
			
			[DebuggerHidden()]
			private void Dispose__Instance__<T>(ref T instance)
			{
				T local = default(T);
				instance = local;
			}
			
			[EditorBrowsable(EditorBrowsableState.Never)]
			[DebuggerHidden()]
			public MyWebServices()
			{
			}
		}
		
		[HelpKeyword("My.Computer")]
		internal static MyComputer Computer
		{
			[DebuggerHidden()]
			get
			{
				return m_ComputerObjectProvider.GetInstance;
			}
		}
		
		[HelpKeyword("My.Application")]
		internal static MyApplication Application
		{
			[DebuggerHidden()]
			get
			{
				return m_AppObjectProvider.GetInstance;
			}
		}
		
		[HelpKeyword("My.User")]
		internal static Microsoft.VisualBasic.ApplicationServices.User User
		{
			[DebuggerHidden()]
			get
			{
				return m_UserObjectProvider.GetInstance;
			}
		}
		
		private static readonly MyProject.ThreadSafeObjectProvider<MyComputer> m_ComputerObjectProvider = new MyProject.ThreadSafeObjectProvider<MyComputer>();
		
		private static readonly MyProject.ThreadSafeObjectProvider<MyApplication> m_AppObjectProvider = new MyProject.ThreadSafeObjectProvider<MyApplication>();
		
		private static readonly MyProject.ThreadSafeObjectProvider<Microsoft.VisualBasic.ApplicationServices.User> m_UserObjectProvider = new MyProject.ThreadSafeObjectProvider<Microsoft.VisualBasic.ApplicationServices.User>();
		
		private static readonly MyProject.ThreadSafeObjectProvider<MyProject.MyWebServices> m_MyWebServicesObjectProvider = new MyProject.ThreadSafeObjectProvider<MyProject.MyWebServices>();
		
		[HelpKeyword("My.WebServices")]
		internal static MyProject.MyWebServices WebServices
		{
			[DebuggerHidden()]
			get
			{
				return m_MyWebServicesObjectProvider.GetInstance;
			}
		}
	}
}
