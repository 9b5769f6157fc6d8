/*
 * Collects UC-prefixed key strings for a per-user client configuration. These cover server and
 * connection settings, interactive, broadcast and chart endpoints, FTP details, file names,
 * compression flags, market-watch limits, tickers and keep-alive times, plus audit columns. The
 * class also names the edit, pre-edit, list and delete requests. Unlike most other classes here,
 * it defines no Field1 to Field4 keys and no parameter count. Every member is public static and
 * not readonly.
 */
using System;

namespace Constants
{
	public class UserConfigurationBean
	{
		public static String f_Id = "UCId";
		public static String f_UsId = "UCUsId";
		public static String f_PFId = "UCPFId";
		public static String f_ServerURL = "UCServerURL";
		public static String f_ConnectionMode = "UCConnectionMode";
		public static String f_BroadcastMode = "UCBroadcastMode";
		public static String f_InteractiveIP = "UCInteractiveIP";
		public static String f_InteractivePort = "UCInteractivePort";
		/// <summary>
		/// The value spells BroadCast with a capital C, unlike the member name, and the receive IP
		/// and port keys do the same. Any case-sensitive lookup must match these values exactly.
		/// </summary>
		public static String f_BroadcastIP = "UCBroadCastIP";
		public static String f_BroadcastPort = "UCBroadCastPort";
		public static String f_BroadcastReceiveIP = "UCBroadCastReceiveIP";
		public static String f_BroadcastReceivePort = "UCBroadCastReceivePort";
		public static String f_FtpServerIP = "UCFTPServerIP";
		public static String f_FtpUserName = "UCFTPUserName";
		public static String f_FtpPassword = "UCFTPPassword";
		public static String f_FtpPath = "UCFTPPath";
		public static String f_SecuritiesFileName = "UCSecuritiesFileName";
		public static String f_ContractsFileName = "UCContractsFileName";
		public static String f_HttpCompressed = "UCHTTPCompressed";
		public static String f_SocketCompressed = "UCSocketCompressed";
		public static String f_ShowCharts = "UCShowCharts";
		public static String f_ChartsBroadcastIP = "UCChartsBroadcastIP";
		public static String f_ChartsBroadcastPort = "UCChartsBroadcastPort";
		public static String f_ChartsServerIP = "UCChartsServerIP";
		public static String f_ChartsServerPort = "UCChartsServerPort";
		public static String f_MaximumMarketWatch = "UCMaximumMarketWatch";
		public static String f_TokensPerMarketWatch = "UCTokensPerMarketWatch";
		public static String f_BSETicker = "UCBSETicker";
		/// <summary>
		/// The middle part of the member name differs from its value, so code should refer to the
		/// member rather than retype the string.
		/// </summary>
		public static String f_NORVEVOTicker = "UCNSETicker";
		public static String f_BroadcastKeepAliveTime = "UCBroadcastKeepAliveTime";
		public static String f_InteractivetKeepAliveTime = "UCInteractivetKeepAliveTime";
		public static String f_HttpDownloadURL = "UCHttpDownloadURL";
		public static String f_JSPBroadcastServerIP = "UCJSPBroadcastServerIP";
		public static String f_CreatedBy = "UCCreatedBy";
		public static String f_CreatedAt = "UCCreatedAt";
		public static String f_LastUpdatedBy = "UCLastUpdatedBy";
		public static String f_LastUpdatedAt = "UCLastUpdatedAt";
		public static String f_RowState = "UCROWSTATE";
		public static String SERVLET_NAME_EDIT_USERCONFIGURATION = "EditUserConfiguration";
		public static String SERVLET_NAME_PREEDIT_USERCONFIGURATION = "PreEditUserConfiguration";
		/// <summary>
		/// The list request name is plural, unlike the singular edit, pre-edit and delete names.
		/// </summary>
		public static String SERVLET_NAME_LIST_USERCONFIGURATION = "ListUserConfigurations";
		public static String SERVLET_NAME_DELETE_USERCONFIGURATION = "DeleteUserConfiguration";
	}
}
