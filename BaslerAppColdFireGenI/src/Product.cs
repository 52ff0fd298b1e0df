using System;
using System.IO;
using System.Reflection;
using System.Xml;
using System.Xml.XPath;
using ICSharpCode.SharpZipLib.Tar;
using ICSharpCode.SharpZipLib.GZip;

namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Builds a product from a gzip-compressed tar archive holding a manifest, a config file,
	/// parser plugins and CSV sources.
	/// </summary>
	public class Product
	{
		public static IProduct CreateProduct( string filename )
		{
			IProduct ret;
			ret = new AppProduct();

			ProductConfigInfo pi = new ProductConfigInfo();
			pi.Product = ret;

			// Load up the archive
			ProductConfigArchive archive = LoadArchive(filename);
			ProductConfigEntry manentry = archive.GetEntry("manifest.xml");
			if(manentry == null)
				throw new Exception("Manifest not found in archive.");

			// Parse the manifest to determine the location of the config.xml 
			// file, and the ParserPlugin directory
			XPathDocument doc = OpenXmlDocument(manentry.Contents);
			XPathNavigator nav = doc.CreateNavigator();
			// Unknown manifest children are ignored; a missing ConfigDir leaves it empty, so paths
			// become "/config.xml".
			XPathNodeIterator ni = nav.Select("//Manifest/*");
			string configdir=string.Empty;
			string parserdir=string.Empty;
			while( ni.MoveNext() )
			{
				switch(ni.Current.Name)
				{
					case "ConfigDir":
						configdir = (string)ni.Current.Value;
						break;
					case "ParserPluginDir":
						parserdir = (string)ni.Current.Value;
						break;
				}
			}

			// Load the configuration information
			ProductConfigEntry cfgentry = archive.GetEntry(configdir + "/config.xml");
			if(cfgentry == null)
				throw new Exception("Config file not found in archive." );
			ParseConfigFile( cfgentry.Contents, pi );
			ret.BuildOptions = pi.Options;

			// Find and load the data source parsers
			foreach(ProductConfigEntry parser in archive.Entries)
			{
				// An empty parserdir matches every entry name.
				if(parser.Name.StartsWith(parserdir) == true)
				{
					LoadDataSourcePlugins( parser.Contents, pi );
				}
			}

			// Now parse the input files, in the order described by the
			// project dependencies
			foreach(InfoSource infoSource in pi.DataSources)
			{
				foreach(InfoSourceFile sourcefile in infoSource.Sources)
				{
					Console.WriteLine("Parsing {0}... ",sourcefile.FileName);

					IDataSourceParser parser = pi.DataParsers[ infoSource.Name ];
					if(parser == null)
						throw new Exception(string.Format("Unable to locate appropriate parser for {0}", infoSource.Name));

					// Source file names are relative to the config directory, and archive names
					// have "./" removed so they match.
					string filepath = configdir + "/" + sourcefile.FileName;
					ProductConfigEntry sourceentry = archive.GetEntry( filepath );
					if(sourceentry == null)
						throw new Exception(string.Format("Unable to locate source file {0}", filepath));

					parser.ParseCSVFile( sourceentry.Contents, sourceentry.Name );
				}
			}
			// Kill our allocated objects
			pi = null;
			archive = null;

			// Return our requested object
			return ret;
		}

		private static ProductConfigArchive LoadArchive(string filename)
		{
			// Open the archive file
			FileStream fstrm = File.Open(filename, FileMode.Open, FileAccess.Read);
			TarInputStream tarIn = null;
			try
			{
				// Decompress to tar stream
				GZipInputStream gzipIn = new GZipInputStream(fstrm);
				tarIn = new TarInputStream(gzipIn);
				TarEntry entry;
				ProductConfigArchive pca = new ProductConfigArchive();
				// The whole archive is read into memory, one MemoryStream per file, and directory
				// entries are skipped.
				while( (entry = tarIn.GetNextEntry()) != null)
				{
					if(entry.IsDirectory == false)
					{
						ProductConfigEntry pce = new ProductConfigEntry();
						// Entry sizes above int range cannot be handled by the (int) cast.
						byte[] buffer = new byte[entry.Size];
						tarIn.Read(buffer, 0, (int)entry.Size);
						// This removes every "./" in the name, not just a leading one.
						pce.Name = entry.Name.Replace("./", string.Empty);
						pce.Contents = new MemoryStream(buffer);
						pca.Entries.Add(pce);
					}
				}
				return pca;
			}
			finally
			{
				if(tarIn != null)
					tarIn.Close();
				else
					fstrm.Close();
			}
		}

		/// <summary>
		/// Load an XML document without resolving external entities.
		/// </summary>
		private static XPathDocument OpenXmlDocument(Stream strm)
		{
			XmlReaderSettings settings = new XmlReaderSettings();
			settings.DtdProcessing = DtdProcessing.Ignore;
			settings.XmlResolver = null;
			return new XPathDocument(XmlReader.Create(strm, settings));
		}

		/// <summary>
		/// Parse the XML configuration file and store the results in 
		/// our private storage bins.
		/// </summary>
		private static void ParseConfigFile(Stream cfgStream, ProductConfigInfo pi)
		{
			// Parse build options
			XPathDocument doc = OpenXmlDocument(cfgStream);
			XPathNavigator nav = doc.CreateNavigator();

			// Build options
			XPathNodeIterator ni = nav.Select("//BuildConfig/Application/BuildOptions/*");
			while( ni.MoveNext() )
			{
				BuildOptionModule bm = new BuildOptionModule(ni.Current.Name);
				pi.Options.Add(bm.Name, bm);

				XPathNavigator nav2 = ni.Current.Clone();
				if(nav2.MoveToFirstChild())
				{
					do
					{
						Console.WriteLine("Build Option: {0}", nav2.Name);
						bm.Options.Add( new OptionPair(nav2.Name, nav2.Value) );
					}
					while(nav2.MoveToNext());
				}
			}

			// Data source loading hierarchy
			ni = nav.Select("//BuildConfig/DataSources/*");
			int order = 0;
			while( ni.MoveNext() )
			{
				InfoSource dsource = new InfoSource(ni.Current.Name, order++);
				pi.DataSources.Add(dsource);	

				XPathNavigator nav2 = ni.Current.Clone();
				if(nav2.MoveToFirstChild())
				{
					do
					{				  
						if(nav2.Name == "Source")
						{
							dsource.Sources.Add( new InfoSourceFile(nav2.Value) );
						}
					}
					while(nav2.MoveToNext());
				}
			}
		}

		/// <summary>
		/// The dll stream goes unused; the parsers come from the application assembly, and every
		/// public concrete type that implements IDataSourceParser is created with its parameterless
		/// constructor.
		/// </summary>
		private static void LoadDataSourcePlugins(MemoryStream dll, ProductConfigInfo pi)
		{
			Assembly asm;
			// Make sure and open the application's DLL, because that is how
			// we wish to store our information. Also, we compiled everything
			// into that assembly, so we're only going to load that one...
			asm = Assembly.Load("Basler.AppColdFireGenI");

			// Load all parsers
			Type[] tps = asm.GetTypes();
			foreach(Type tp in tps)
			{
				if(tp.IsPublic == true && tp.IsAbstract == false)
				{
					Type basetype = tp.GetInterface("Basler.AppColdFireGenI.IDataSourceParser");
					if(basetype != null)
					{
						IDataSourceParser dsp = (IDataSourceParser) Activator.CreateInstance(asm.GetType (tp.ToString()));
						// First, assign what is needed
						dsp.Product	= pi.Product;
						// ...then add
						pi.DataParsers.Add( dsp );
					}
				}
			}
		}
	}
}
