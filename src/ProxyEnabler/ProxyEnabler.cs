/*
 * Checks whether a test URL can be reached through the system proxy or directly, and records the
 * working route in static flags. isProxyEnabled tries the proxy first, then falls back to a direct
 * connection. testConnection makes one HTTP request and reports success in a ProxyEnablerResult.
 * The static flags are shared process-wide and are set only on success, so a failed check leaves
 * earlier values in place.
 */
using System;
using System.Net;

namespace ProxyEnabler
{
	public class ProxyEnabler
	{

		private static bool _route;
		public static bool route {
			get { return _route; }
			set { _route = value; }
		}

		private static bool _isProxyRoute;
		public static bool isProxyRoute {
			get { return _isProxyRoute; }
			set { _isProxyRoute = value; }
		}

		static ProxyEnabler() {
			route = false;
			isProxyRoute = false;
		}

		/// <summary>
		/// Returns (true, true) for the proxy route, (true, false) for the direct route, or (false,
		/// false) with the direct attempt's message. timeout is in milliseconds.
		/// </summary>
		public static ProxyEnablerResult isProxyEnabled(string testUrl, int timeout)
		{
			//プロキシーがバイパスリストに登録されていなければ
			Console.WriteLine(WebRequest.GetSystemWebProxy().IsBypassed(new Uri(testUrl)));
			// When the system proxy bypasses this URL, the proxy attempt is skipped, because it
			// would connect directly anyway.
			if (!(WebRequest.GetSystemWebProxy().IsBypassed(new Uri(testUrl)))) {
				//プロキシー有りのテスト
				ProxyEnablerResult proxyResult = (ProxyEnablerResult)testConnection(testUrl, true, timeout);
				//見つかったときは、プロキシーはONでルートはプロキシー
				if (proxyResult.result) {
					route = true;
					isProxyRoute = true;
					return new ProxyEnablerResult(true, true, "");
				}
			}

			//プロキシー無しのテスト
			ProxyEnablerResult defaultResult = (ProxyEnablerResult)testConnection(testUrl, false, timeout);
			if (defaultResult.result) {
				//見つかったときは、プロキシーはOFFでルートは普通
				route = true;
				isProxyRoute = false;
				return new ProxyEnablerResult(true, false, "");
			}

			//見つからなかったときは失敗処理
			return new ProxyEnablerResult(false, false, defaultResult.message);
		}
				
		private static object testConnection(string testUrl, bool proxyEnabled, int timeout)
		{
			ProxyEnablerResult result = new ProxyEnablerResult();
			// This assignment replaces the process-wide protocol setting with TLS 1.2 only, so it
			// affects every later request.
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
			try {
				int wStatus;
				string wMsg;
				//インターネット接続テスト用のWebRequestを作成
				HttpWebRequest req = (HttpWebRequest)WebRequest.Create(testUrl);
				HttpWebResponse res = null;
				wMsg = "";

				if (proxyEnabled == false) {
					//プロキシ設定を使用しないとき
					req.Proxy = null;
				}
				else {
					//現在のプロキシ設定を使用する
					req.Proxy = System.Net.WebRequest.GetSystemWebProxy();
				}

				//タイムアウト値（ミリ秒単位）
				req.Timeout = timeout;
				try {
					//サーバーからの応答を待つ
					res = (HttpWebResponse)req.GetResponse();
					//応答データを受信する
					wStatus = (int)res.StatusCode;
				}
				catch (WebException ex) {
					//エラー発生時はサーバーから応答を受信する
					res = (HttpWebResponse)ex.Response;
					// A WebException that carries a response, such as a 404, still proves the
					// server was reached. An exception with no response, such as a timeout, is
					// rethrown to the outer catch.
					if (res != null) {
						wStatus = (int)res.StatusCode;
						wMsg = ex.Message;
					}
					else {
						//応答を受信できない時は例外を上げる
						throw;
					}
				}
				finally {
					if (res != null) {
						res.Close();
					}
				}

				//5xxエラー（サーバ側のエラー）のとき
				if (500 <= wStatus && wStatus <= 599) {
					throw new System.Net.WebException("ステータスコード=" + wStatus + ":メッセージ=" + wMsg);
				}
				result.result = true;
				result.message = "";
			}
			catch (WebException ex) {
				Console.WriteLine(ex.Message);
				result.result = false;
				result.message = ex.Message;
			}
			catch (Exception ex) {
				Console.WriteLine(ex.Message);
				result.result = false;
				result.message = ex.Message;
			}
			return result;
		}
	}

	public class ProxyEnablerResult
	{
		private bool _result;
		public bool result {
			get { return _result; }
			set { _result = value; }
		}

		private bool _isProxyRoute;
		public bool isProxyRoute {
			get { return _isProxyRoute; }
			set { _isProxyRoute = value; }
		}

		private string _message;
		public string message {
			get { return _message; }
			set { _message = value; }
		}

		public ProxyEnablerResult() { }

		public ProxyEnablerResult(bool result, bool isProxyRoute, string message) {
			this.result = result;
			this.isProxyRoute = isProxyRoute;
			this.message = message;
		}
	}
}
