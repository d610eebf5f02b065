using System;
using System.Resources;

namespace JallaVik.FaxManNet
{
	/// <summary>
	/// Accessor of Resource1.resx: the fax server's error texts, keyed by the error code as text.
	/// </summary>
	internal class Resource1
	{
		private static ResourceManager resourceMan;

		private Resource1()
		{
		}

		/// <summary>
		/// Gets the ResourceManager of Resource1.
		/// </summary>
		internal static ResourceManager ResourceManager
		{
			get
			{
				if(resourceMan == null)
					resourceMan = new ResourceManager("JallaVik.FaxManNet.Resource1", typeof(Resource1).Assembly);
				return resourceMan;
			}
		}
	}
}
