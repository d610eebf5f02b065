using System;
using System.Runtime.InteropServices;

namespace JallaVik.FaxManNet
{
	#region Enums

	/// <summary>
	/// The log a fax stands in.
	/// </summary>
	public enum FaxLog
	{
		Complete,
		Received,
		Failed,
		Sending,
		Pending
	}

	/// <summary>
	/// Names one of the fax server's logs when it is read or a fax is deleted from it.
	/// </summary>
	internal enum LogType
	{
		Sending,
		Failed,
		Pending,
		Complete,
		Received
	}

	#endregion

	/// <summary>
	/// The fax record the fax server schedules and keeps in its logs. Its strings are held
	/// inline, so a copy of the block holds the whole record.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Ansi)]
	internal struct SendFax
	{
		public int FaxId;
		public FaxLog Log;
		public int Pages;
		public int Port;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=64)]
		public string Number;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=64)]
		public string To;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=260)]
		public string FaxFile;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
		public string Status;
	}

	/// <summary>
	/// A fax: set Number, To and FaxFile and hand it to FaxMan.SendFax, or read it from a log.
	/// </summary>
	public class Fax
	{
		#region Private Variables
		private SendFax rec;
		#endregion

		#region Constructor
		/// <summary>
		/// A new fax to be sent.
		/// </summary>
		public Fax()
		{
		}

		/// <summary>
		/// Copies a fax record out of the fax server's block; the caller frees the block after.
		/// </summary>
		/// <param name="buffer">the record</param>
		internal Fax(IntPtr buffer)
		{
			rec = (SendFax)Marshal.PtrToStructure(buffer, typeof(SendFax));
		}
		#endregion

		#region Public Properties
		/// <summary>
		/// Gets the id the fax server gave the fax.
		/// </summary>
		public int FaxId
		{
			get { return rec.FaxId; }
		}

		/// <summary>
		/// Gets or sets the number to dial.
		/// </summary>
		public string Number
		{
			get { return rec.Number; }
			set { rec.Number = value; }
		}

		/// <summary>
		/// Gets or sets the name of the recipient.
		/// </summary>
		public string To
		{
			get { return rec.To; }
			set { rec.To = value; }
		}

		/// <summary>
		/// Gets or sets the fax file to send (made by FaxMan.ImportFiles).
		/// </summary>
		public string FaxFile
		{
			get { return rec.FaxFile; }
			set { rec.FaxFile = value; }
		}

		/// <summary>
		/// Gets the log the fax stands in.
		/// </summary>
		public FaxLog Log
		{
			get { return rec.Log; }
		}

		/// <summary>
		/// Gets the fax server's status text of the fax.
		/// </summary>
		public string Status
		{
			get { return rec.Status; }
		}

		/// <summary>
		/// Gets the number of pages in the fax file.
		/// </summary>
		public int Pages
		{
			get { return rec.Pages; }
		}

		/// <summary>
		/// Gets the port of the modem that sends the fax (0 before one takes it).
		/// </summary>
		public int Port
		{
			get { return rec.Port; }
		}
		#endregion

		#region Internal Methods
		/// <summary>
		/// Gets the record handed to the fax server to schedule the fax.
		/// </summary>
		internal SendFax GetSendFax()
		{
			return rec;
		}
		#endregion
	}
}
