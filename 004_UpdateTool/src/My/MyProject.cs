/*
 * Lazily creates single instances in the style of the VB My namespace: a MyApplication whose Info
 * gives CommonModule the tool's folder, and a DConfig that is recreated once the previous one has
 * been disposed.
 */
using Microsoft.VisualBasic.ApplicationServices;

namespace UpdateTool.My
{
	//My.Application と My.Forms（既定のインスタンス）
	internal static class MyProject
	{
		private static MyApplication m_Application;
		private static MyForms m_Forms;

		internal static MyApplication Application {
			get {
				if (m_Application == null) {
					m_Application = new MyApplication();
				}
				return m_Application;
			}
		}
		internal static MyForms Forms {
			get {
				if (m_Forms == null) {
					m_Forms = new MyForms();
				}
				return m_Forms;
			}
		}

		internal class MyForms
		{
			private UpdateTool.DConfig m_DConfig;
			public UpdateTool.DConfig DConfig {
				get {
					if (m_DConfig == null || m_DConfig.IsDisposed) {
						m_DConfig = new UpdateTool.DConfig();
					}
					return m_DConfig;
				}
			}
		}
	}

	internal class MyApplication : WindowsFormsApplicationBase
	{
	}
}
