using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace JallaVik.FaxManNet
{
	#region Device

	/// <summary>
	/// The fax classes and duties a device is set to.
	/// </summary>
	[Flags]
	internal enum PortFlags
	{
		CLASS1 = 0x01,
		CLASS2 = 0x02,
		CLASS20 = 0x04,
		CLASS21 = 0x08,
		CLASS10 = 0x10,
		SEND = 0x20,
		RECEIVE = 0x40
	}

	/// <summary>
	/// A device (modem) as the fax server reports and configures it.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Ansi)]
	internal struct FaxDevice
	{
		public int Port;
		public short Queue;
		public PortFlags Flags;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=64)]
		public string Init;
		public int MaxSpeed;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst=64)]
		public string Reset;
	}

	#endregion

	/// <summary>
	/// The modems the fax server has reported, one for each port. They arrive after FaxMan
	/// starts; ModemDetectCompleted tells when all are in.
	/// </summary>
	public class Modems : ReadOnlyCollectionBase
	{
		private int AppInfo;

		internal Modems(int AppInfo)
		{
			this.AppInfo = AppInfo;
		}

		/// <summary>
		/// Gets the modem at the index.
		/// </summary>
		public Modem this[int index]
		{
			get { lock(InnerList.SyncRoot) return (Modem)InnerList[index]; }
		}

		/// <summary>
		/// Adds a reported device, or replaces the modem of its port when the port is known.
		/// </summary>
		internal void AddUpdateDevice(FaxDevice dev)
		{
			lock(InnerList.SyncRoot)
			{
				for(int i = 0; i < InnerList.Count; i++)
				{
					if(((Modem)InnerList[i]).Port == dev.Port)
					{
						InnerList[i] = new Modem(AppInfo, dev);
						return;
					}
				}
				InnerList.Add(new Modem(AppInfo, dev));
			}
		}
	}

	/// <summary>
	/// The fax server FaxMan is registered with.
	/// </summary>
	public class Server
	{
		private int AppInfo;

		internal Server(int AppInfo)
		{
			this.AppInfo = AppInfo;
		}
	}
}
