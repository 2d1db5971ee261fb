/*
 * Defines the contract between a host and its plugins: the host exposes readable and writable
 * proxy settings, and each plugin gets the host through Initialize and returns parameterless
 * delegates.
 */
using NetworkSwitcher.Interfaces.My;

namespace NetworkSwitcher.Interfaces {
	public delegate void PluginDelegate();

	public interface IHost {

		bool DirectConnection
		{
			get;
			set;
		}

		string ProxyAddress
		{
			get;
			set;
		}

		int ProxyPort
		{
			get;
			set;
		}

		bool BypassLocal
		{
			get;
			set;
		}
	}

	public interface IPlugin {

		// Initializes the Plugin
		void Initialize(IHost Host);

		string PluginName
		{
			get;
		}

		string PluginVersion
		{
			get;
		}

		string PluginAuthor
		{
			get;
		}

		string PluginDescription
		{
			get;
		}

		/// <summary>
		/// Each returned delegate matches PluginDelegate, so it takes no arguments and returns
		/// nothing.
		/// </summary>
		PluginDelegate[] GetMethods();
	}

}
