/*
 * Drives FaxMan through a full session. It waits for modem detection and turns off receiving on
 * one modem, then imports the text file named on the command line into a fax file. It sends three
 * faxes and cancels one, waits for the other two to end, feeds the fax file back through the inbox
 * folder, then deletes a fax and shuts the server down. The event handlers attached first signal
 * the static wait handles, which is how the main thread waits for each asynchronous stage.
 */
using System;
using System.IO;
using System.Threading;
using JallaVik.FaxManNet;

namespace FaxManExample
{
	/// <summary>
	/// Example caller of FaxMan: converts the text file given on the command line into a fax file,
	/// sends it, receives it through the fax engine's inbox folder and prints what FaxMan tells.
	/// </summary>
	class Program
	{
		#region Private Variables
		private static ManualResetEvent modemsDetected = new ManualResetEvent(false);
		private static ManualResetEvent configChanged = new ManualResetEvent(false);
		/// <summary>
		/// Counts down the two faxes expected to end: the completed one and the one whose number
		/// cannot be dialled; the cancelled fax's FaxFailed is left out of the count.
		/// </summary>
		private static CountdownEvent finished = new CountdownEvent(2);
		private static ManualResetEvent received = new ManualResetEvent(false);
		#endregion

		static int Main(string[] args)
		{
			if(args.Length != 1)
			{
				Console.WriteLine("usage: FaxManExample <text file>");
				return 1;
			}
			using(FaxMan fm = new FaxMan())
			{
				fm.FaxPending += delegate(object s, FaxEventArgs e) { Print("FaxPending", e.Fax); };
				fm.FaxSending += delegate(object s, FaxEventArgs e) { Print("FaxSending", e.Fax); };
				fm.FaxStatus += delegate(object s, FaxEventArgs e) { Print("FaxStatus", e.Fax); };
				fm.FaxComplete += delegate(object s, FaxEventArgs e) { Print("FaxComplete", e.Fax); finished.Signal(); };
				// A cancelled fax is also reported through FaxFailed, with status "Cancelled";
				// skipping it keeps the count at two.
				fm.FaxFailed += delegate(object s, FaxEventArgs e) { Print("FaxFailed", e.Fax); if(e.Fax.Status != "Cancelled") finished.Signal(); };
				fm.FaxReceived += delegate(object s, FaxEventArgs e) { Console.WriteLine("event FaxReceived: fax {0} on port {1}, {2}", e.Fax.FaxId, e.Fax.Port, e.Fax.Status); received.Set(); };
				fm.ModemDetectCompleted += delegate(object s) { Console.WriteLine("event ModemDetectCompleted"); modemsDetected.Set(); };
				fm.ServerConfigChanged += delegate(object s, ServerConfigEventArgs e) { Console.WriteLine("event ServerConfigChanged from {0} to {1}", e.From, e.To); configChanged.Set(); };

				// The wait result is ignored, so after 10 seconds the program goes on with
				// whatever modems have arrived.
				modemsDetected.WaitOne(10000);
				Console.WriteLine("{0} modems:", fm.Modems.Count);
				foreach(Modem m in fm.Modems)
					Console.WriteLine("  port {0}: class 1 {1}, class 2 {2}, class 2.0 {3}, send {4}, receive {5}, init {6}, reset {7}, max speed {8}", m.Port, m.IsClass1, m.IsClass2, m.IsClass20, m.Send, m.Receive, m.Init, m.Reset, m.MaxSpeed);

				// Takes the second modem reported; indexing throws if fewer than two came in.
				Modem modem = fm.Modems[1];
				modem.Receive = false;
				Console.WriteLine("Update port {0} (receive off): {1}", modem.Port, modem.Update());
				// The server posts the changed device before the configuration change, so once
				// configChanged is set the next line reads the updated modem.
				configChanged.WaitOne(10000);
				Console.WriteLine("port {0} receive now {1}", fm.Modems[1].Port, fm.Modems[1].Receive);

				string faxFile = Path.Combine(Path.GetTempPath(), "FaxManExample.ffc");
				// The input may name several files separated by ';'; a missing one raises
				// FaxManException.
				fm.ImportFiles(args[0], faxFile, 0);
				Console.WriteLine("{0} converted into {1} ({2} bytes)", args[0], faxFile, new FileInfo(faxFile).Length);

				int sent = fm.SendFax(NewFax("555-0100", faxFile));
				// "555-FAIL" contains letters the modems cannot dial, so this fax goes from
				// Pending straight to the Failed log with "Cannot dial 555-FAIL".
				int failing = fm.SendFax(NewFax("555-FAIL", faxFile));
				int cancelled = fm.SendFax(NewFax("555-0199", faxFile));
				Console.WriteLine("sent faxes {0}, {1} and {2}", sent, failing, cancelled);
				PrintLog("Pending log", fm.PendingLog);
				// Cancelled right after scheduling, so the fax usually has not been dialled yet;
				// either way it moves to the Failed log.
				fm.CancelFax(cancelled);
				Console.WriteLine("cancelled fax {0}", cancelled);

				finished.Wait(30000);
				PrintLog("Pending log", fm.PendingLog);
				PrintLog("Completed log", fm.CompletedLog);
				PrintLog("Failed log", fm.FailedLog);

				// the fax engine receives the fax files put into its inbox folder
				string inbox = Environment.GetEnvironmentVariable("FAXMAN_INBOX") ?? Path.Combine(Path.GetTempPath(), "FaxManInbox");
				Directory.CreateDirectory(inbox);
				// The server checks the inbox on each send-queue step, moves a readable fax file
				// into the inbox's Received subfolder and adds it to the Received log.
				File.Move(faxFile, Path.Combine(inbox, "FaxManExample.ffc"));
				Console.WriteLine("{0} put into the inbox {1}", faxFile, inbox);
				received.WaitOne(10000);
				Log receivedLog = fm.ReceivedLog;
				Console.WriteLine("Received log: {0} fax(es)", receivedLog.Count);
				foreach(Fax fx in receivedLog)
					Console.WriteLine("  fax {0}: {1} page(s), port {2}, {3}, file {4}", fx.FaxId, fx.Pages, fx.Port, fx.Status, fx.FaxFile);

				Fax found = fm.FindFax(sent);
				Console.WriteLine("FindFax({0}): {1} {2}, {3}", sent, found.Number, found.Log, found.Status);
				fm.DeleteFax(sent);
				// FindFax yields null for an id no log holds, where DeleteFax and CancelFax throw.
				Console.WriteLine("deleted fax {0}; FindFax({0}) now {1}", sent, fm.FindFax(sent) == null ? "null" : "found");

				// Stops the server for every registered application; later calls fail with error
				// -1.
				fm.ShutdownServer();
				Console.WriteLine("server shut down");
			}
			Console.WriteLine("disposed");
			return 0;
		}

		private static Fax NewFax(string number, string faxFile)
		{
			Fax fx = new Fax();
			fx.Number = number;
			fx.To = "Example";
			fx.FaxFile = faxFile;
			return fx;
		}

		private static void Print(string name, Fax fx)
		{
			Console.WriteLine("event {0}: fax {1} to {2}, {3}", name, fx.FaxId, fx.Number, fx.Status);
		}

		private static void PrintLog(string name, Log log)
		{
			Console.WriteLine("{0}: {1} fax(es)", name, log.Count);
			foreach(Fax fx in log)
				Console.WriteLine("  fax {0} to {1}: {2} page(s), port {3}, {4}", fx.FaxId, fx.Number, fx.Pages, fx.Port, fx.Status);
		}
	}
}
