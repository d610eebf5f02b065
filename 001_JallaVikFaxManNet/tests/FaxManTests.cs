/*
 * Exercises FaxMan end to end. xUnit builds a fresh instance per test, so each test gets its own
 * FaxMan and a one-page fax file imported in the constructor. Tests schedule faxes or change
 * modems, then poll with Until until the events recorded by Tell show the expected step, before
 * checking the logs. Events arrive from the fax server's send queue while the test thread reads
 * them, so the told dictionary is locked on every access. Error tests compare FaxManException
 * codes and messages with the Resource1 texts.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Resources;
using System.Threading;
using Xunit;

namespace JallaVik.FaxManNet.Tests
{
	/// <summary>
	/// FaxMan as a caller uses it, over the fax engine's stand-in. Needs an X display.
	/// </summary>
	public class FaxManTests : IDisposable
	{
		private FaxMan fm = new FaxMan();
		private string text = Path.GetTempFileName();
		private string faxFile;
		// the events told of each fax, in order
		private Dictionary<int, List<string>> told = new Dictionary<int, List<string>>();
		private ManualResetEvent modemsDetected = new ManualResetEvent(false);

		public FaxManTests()
		{
			fm.ModemDetectCompleted += delegate { modemsDetected.Set(); };
			fm.FaxPending += delegate(object s, FaxEventArgs e) { Tell("Pending", e.Fax); };
			fm.FaxSending += delegate(object s, FaxEventArgs e) { Tell("Sending", e.Fax); };
			fm.FaxStatus += delegate(object s, FaxEventArgs e) { Tell("Status", e.Fax); };
			fm.FaxComplete += delegate(object s, FaxEventArgs e) { Tell("Complete", e.Fax); };
			fm.FaxFailed += delegate(object s, FaxEventArgs e) { Tell("Failed", e.Fax); };
			File.WriteAllText(text, "A page to fax.");
			// The fax file sits next to the temporary text file, so Dispose can delete both.
			faxFile = text + ".ffc";
			fm.ImportFiles(text, faxFile, 0);
		}

		public void Dispose()
		{
			fm.Dispose();
			File.Delete(text);
			File.Delete(faxFile);
		}

		#region Jobs

		[Fact]
		public void SentFaxGoesFromPendingToCompleteAndStandsInCompletedLog()
		{
			int id = Send("555-0100");
			Until(() => Told(id).Contains("Complete"));
			// A one-page fax takes a dialling step (Sending), one page step (Status) and a final
			// step that completes it.
			Assert.Equal(new[] { "Pending", "Sending", "Status", "Complete" }, Told(id));
			Fax fx = Find(fm.CompletedLog, id);
			Assert.Equal("555-0100", fx.Number);
			Assert.Equal(FaxLog.Complete, fx.Log);
			Assert.Equal(1, fx.Pages);
		}

		[Fact]
		public void FaxToANumberTheModemsCannotDialFails()
		{
			int id = Send("555-FAIL");
			Until(() => Told(id).Contains("Failed"));
			// The number is rejected when a modem would dial it, so it never reaches Sending.
			Assert.Equal(new[] { "Pending", "Failed" }, Told(id));
			Assert.Equal("Cannot dial 555-FAIL", Find(fm.FailedLog, id).Status);
			Assert.Null(Find(fm.CompletedLog, id));
		}

		[Fact]
		public void CancelledFaxGoesToFailedLog()
		{
			int id = Send("555-0101");
			fm.CancelFax(id);
			Until(() => Told(id).Contains("Failed"));
			Assert.Equal("Cancelled", Find(fm.FailedLog, id).Status);
			Assert.Null(Find(fm.PendingLog, id));
		}

		[Fact]
		public void FindFaxFindsAKnownFaxAndNoneOnceDeleted()
		{
			int id = Send("555-0102");
			Until(() => Told(id).Contains("Complete"));
			Assert.Equal("555-0102", fm.FindFax(id).Number);
			fm.DeleteFax(id);
			Assert.Null(fm.FindFax(id));
			Assert.Null(Find(fm.CompletedLog, id));
		}

		[Fact]
		public void ImportFilesWithAMissingFileThrowsTheResourceText()
		{
			string missing = Path.Combine(Path.GetTempPath(), "no such file.txt");
			// Expected message is the resource text for -4 followed by " (" + missing path + ")".
			AssertError(-4, missing, () => fm.ImportFiles(missing, faxFile, 0));
		}

		[Fact]
		public void ModemsAreDetectedAndUpdateChangesTheServerConfiguration()
		{
			ServerConfigEventArgs change = null;
			fm.ServerConfigChanged += delegate(object s, ServerConfigEventArgs e) { change = e; };
			Assert.True(modemsDetected.WaitOne(10000));
			Assert.Equal(2, fm.Modems.Count);
			Modem modem = fm.Modems[0];
			// Picks a speed different from the current one (9600 becomes 14400, anything else
			// becomes 9600) so Update really changes the device.
			int speed = modem.MaxSpeed == 9600 ? 14400 : 9600;
			modem.MaxSpeed = speed;
			Assert.Equal(0, modem.Update());
			Until(() => change != null);
			Assert.Equal(speed, fm.Modems[0].MaxSpeed);
			Assert.Equal(2, fm.Modems.Count);
			// Configuration times are formatted "yyyy-MM-dd HH:mm:ss.fff", so ordinal text order
			// is time order and From sorts before To.
			Assert.True(string.CompareOrdinal(change.From, change.To) < 0);
		}

		[Fact]
		public void QueryLogReadsTheFaxesWhoseFieldsMatch()
		{
			int id = Send("555-0103");
			Send("555-0104");
			Until(() => Told(id).Contains("Complete"));
			// Conditions are joined by "and"; the second fax has another number, so only one
			// matches.
			Assert.Equal(id, ((Fax)Assert.Single(fm.QueryLog("Number=555-0103 and Log=Complete"))).FaxId);
			// A query naming an unknown field reads as an empty log rather than throwing.
			Assert.Empty(fm.QueryLog("Colour=red"));
		}

		[Fact]
		public void LogSortsThroughIBindingListBothWaysAndTellsBoundControls()
		{
			// Both faxes fail in the same queue step, so waiting on the second also covers the
			// first.
			int first = Send("555-FAIL"), second = Send("555-FAIL");
			Until(() => Told(second).Contains("Failed"));
			IBindingList log = fm.FailedLog;
			List<ListChangedEventArgs> changes = new List<ListChangedEventArgs>();
			log.ListChanged += delegate(object s, ListChangedEventArgs e) { changes.Add(e); };
			PropertyDescriptor faxId = TypeDescriptor.GetProperties(typeof(Fax))["FaxId"];
			log.ApplySort(faxId, ListSortDirection.Descending);
			int[] ids = log.Cast<Fax>().Select(f => f.FaxId).ToArray();
			Assert.Equal(ids.OrderByDescending(i => i), ids);
			Assert.Contains(first, ids);
			Assert.Equal(ListChangedType.Reset, Assert.Single(changes).ListChangedType);
			log.ApplySort(faxId, ListSortDirection.Ascending);
			ids = log.Cast<Fax>().Select(f => f.FaxId).ToArray();
			Assert.Equal(ids.OrderBy(i => i), ids);
			log.RemoveAt(1);
			// Changes so far: Reset from the first sort, Reset from the second, then this deletion
			// at index 2 with NewIndex 1.
			Assert.Equal(ListChangedType.ItemDeleted, changes[2].ListChangedType);
			Assert.Equal(1, changes[2].NewIndex);
		}

		[Fact]
		public void FaxFilePutInTheInboxIsReceivedAndStandsInReceivedLog()
		{
			// A unique folder keeps this test's inbox apart from the default one.
			string inbox = Path.Combine(Path.GetTempPath(), "FaxManTests-" + Guid.NewGuid().ToString("N"));
			Fax received = null;
			fm.FaxReceived += delegate(object s, FaxEventArgs e) { received = e.Fax; };
			Directory.CreateDirectory(inbox);
			// The server reads FAXMAN_INBOX on every step, so setting it here redirects receiving.
			Environment.SetEnvironmentVariable("FAXMAN_INBOX", inbox);
			try
			{
				File.Move(faxFile, Path.Combine(inbox, "in.ffc"));
				Until(() => received != null);
				Fax fx = Find(fm.ReceivedLog, received.FaxId);
				Assert.Equal(FaxLog.Received, fx.Log);
				Assert.Equal(1, fx.Pages);
				Assert.True(fx.Port > 0);
				Assert.True(File.Exists(fx.FaxFile));
				// The received file moved into the Received subfolder, which GetFiles does not
				// list.
				Assert.Empty(Directory.GetFiles(inbox));
			}
			finally
			{
				Environment.SetEnvironmentVariable("FAXMAN_INBOX", null);
				Directory.Delete(inbox, true);
			}
		}

		[Fact]
		public void DisposeRaisesDisposed()
		{
			bool disposed = false;
			fm.Disposed += delegate { disposed = true; };
			fm.Dispose();
			Assert.True(disposed);
		}

		#endregion

		#region Error Paths

		[Fact]
		public void ServerErrorsThrowFaxManExceptionsWithTheirText()
		{
			AssertError(-3, "999999", () => fm.CancelFax(999999));
			AssertError(-3, "999999", () => fm.DeleteFax(999999));
			Fax fx = new Fax();
			fx.Number = "555-0105";
			fx.FaxFile = faxFile + ".missing";
			AssertError(-4, fx.FaxFile, () => fm.SendFax(fx));
		}

		[Fact]
		public void AfterShutdownServerLogsAreEmptyAndCallsFail()
		{
			// Modems arrive asynchronously, so Modems[1] exists only after detection completes.
			Assert.True(modemsDetected.WaitOne(10000));
			Modem modem = fm.Modems[1];
			int id = Send("555-0106");
			Assert.NotNull(Find(fm.PendingLog, id));
			fm.ShutdownServer();
			// Logs read as empty once the server is down, though the server keeps its records.
			Assert.Empty(fm.PendingLog);
			AssertError(-1, "", () => Send("555-0106"));
			modem.Init = "ATZ";
			AssertError(-1, "", () => modem.Update());
			// A second shutdown fails because the server is no longer running.
			AssertError(-1, "", () => fm.ShutdownServer());
		}

		#endregion

		#region Helpers

		private void Tell(string name, Fax fx)
		{
			lock(told)
			{
				if(!told.ContainsKey(fx.FaxId)) told[fx.FaxId] = new List<string>();
				told[fx.FaxId].Add(name);
			}
		}

		private List<string> Told(int faxId)
		{
			// Returns a copy so the caller can examine it outside the lock while events keep
			// arriving.
			lock(told) return told.ContainsKey(faxId) ? new List<string>(told[faxId]) : new List<string>();
		}

		private static void Until(Func<bool> done)
		{
			// Polls every 20 ms for up to about 10 seconds and returns silently on timeout,
			// leaving the following asserts to fail.
			for(int i = 0; i < 500 && !done(); i++) Thread.Sleep(20);
		}

		private int Send(string number)
		{
			Fax fx = new Fax();
			fx.Number = number;
			fx.To = "Test";
			fx.FaxFile = faxFile;
			return fm.SendFax(fx);
		}

		private static Fax Find(Log log, int faxId)
		{
			return log.Cast<Fax>().FirstOrDefault(f => f.FaxId == faxId);
		}

		private static void AssertError(int code, string detail, Action call)
		{
			// Resource keys are error codes as text, such as "-4"; the message adds " (detail)"
			// unless detail is empty.
			string text = new ResourceManager("JallaVik.FaxManNet.Resource1", typeof(FaxMan).Assembly).GetString(code.ToString());
			Assert.False(string.IsNullOrEmpty(text));
			FaxManException ex = Assert.Throws<FaxManException>(call);
			Assert.Equal(code, ex.ErrorCode);
			Assert.Equal(detail == "" ? text : text + " (" + detail + ")", ex.Message);
		}

		#endregion
	}
}
