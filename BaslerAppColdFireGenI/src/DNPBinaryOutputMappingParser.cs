/*
 * Parses the DNP binary output mapping CSV. Each row names a category, an integer element key, a
 * key type, a digital point, a function type, and integer set and reset values. Every reference is
 * resolved against lookups that earlier parsers filled, and an empty field or unknown name throws.
 * Then one point is added per model the element belongs to, in that model's category of the given
 * name. After all rows are read, each model's categories are reordered in turn. One running index
 * is carried from category to category, which gives the points standardized numbering across the
 * model.
 */
using System;
using System.IO;

namespace Basler.AppColdFireGenI
{
	public class DNPBinaryOutputMappingParser : IDataSourceParser
	{
		private IProduct product;
		private static string[] hdr = 
			{ 
				"Category", "Controlling Key", "Key Type", "Binary Point Name", "Function Type", "Set Value", "Reset Value" 
			};

		private enum HdrIndex
		{
			Category = 0,
			ControllingKey,
			KeyType,
			BinaryPointName,
			FunctionType,
			SetValue,
			ResetValue
		}

		public string DataSourceName
		{
			get
			{
				return "DNPBinaryOutputs";
			}
		}

		public IProduct Product
		{
			get
			{
				return product;
			}
			set
			{
				product = value;
			}
		}

		public int ParseCSVFile(Stream strm, string filename)
		{
			string[] row;
			CSVFile csvInput = new CSVFile(strm);
			CSVStatistics stats = new CSVStatistics();

			// Verify the header
			row = csvInput.GetLine();
			CSVFile.VerifyHeader(row, hdr);
			stats.IncrementParsedLines();

			// Verify each entry, and then store our information
			while( (row=csvInput.GetLine()) != null)
			{
				row = CSVFile.NormalizeRow(row, hdr.Length);

				// Get the category
				string val = row[ (int)HdrIndex.Category ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.Category, filename, stats.CurrentLine );
				string cat = val;

				// Get the controlling element
				val = row[ (int)HdrIndex.ControllingKey ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.ControllingKey, filename, stats.CurrentLine );
				// int.Parse throws FormatException for a non-numeric key, before the null check
				// can report it.
				Element el = Product.Elements[ int.Parse(val) ];
				if( el == null )
					ThrowInvalidFieldError( HdrIndex.ControllingKey, string.Format("Invalid key '{0}'", val));

				// Get the key type
				val = row[ (int)HdrIndex.KeyType ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.KeyType, filename, stats.CurrentLine );
				DNPKeyType keyType = Product.DNPKeyTypes[val];
				if(keyType == null)
					ThrowInvalidFieldError( HdrIndex.KeyType, string.Format("Invalid key type '{0}'", val));

				// Get the binary output
				val = row[ (int)HdrIndex.BinaryPointName ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.BinaryPointName, filename, stats.CurrentLine );

				// Space-separated here: the error text lacks a space before the quoted name.
				DigitalPoint bo = Product.DigitalPoints[ val ];
				if( bo == null )
					ThrowInvalidFieldError( HdrIndex.BinaryPointName, string.Format("Invalid digital point'{0}'", val));

				// Get the function type
				val = row[ (int)HdrIndex.FunctionType ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.FunctionType, filename, stats.CurrentLine );
				DNPBinaryOutputFunctionType func = Product.DNPBinaryOutputFuncs[ val ];
				if(func == null)
					ThrowInvalidFieldError( HdrIndex.FunctionType, string.Format("Invalid function type '{0}'", val));

				// Get the set value
				val = row[ (int)HdrIndex.SetValue ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.SetValue, filename, stats.CurrentLine );
				// A non-integer value throws FormatException rather than a field error; the same
				// holds for the reset value below.
				int set = int.Parse(val);

				// Get the reset value
				val = row[ (int)HdrIndex.ResetValue ].Trim();
				if( val == string.Empty )
					ThrowFieldEmptyError( HdrIndex.ResetValue, filename, stats.CurrentLine );
				int reset = int.Parse(val);

				// Create and add the points
				foreach(Model mod in el.Models)
				{
					DNPBinaryOutputPoint bop = new DNPBinaryOutputPoint();
					bop.Element			= el;
					bop.KeyType			= keyType;
					bop.BinaryPoint		= bo;
					bop.Function		= func;
					bop.SetValue		= set;
					bop.ResetValue		= reset;

					// Looked up per model because the category parser gave each model its own
					// category objects with the same name.
					DNPBinaryOutputCategory dnpCat = mod.DNPEnviron.BinaryOutputCategories[ cat ];
					if(dnpCat == null)
						ThrowInvalidFieldError( HdrIndex.Category, string.Format("Illegal DNP Binary Output Category '{0}'", cat));
					bop.DNPCategory		= dnpCat;
					// A provisional number equal to the category's size before the add: the first
					// point gets 0, the next 1, and so on. The reorder pass below may renumber
					// them.
					bop.PointNumber		= dnpCat.Points.Count;
					dnpCat.Points.Add(bop);
				}
				stats.IncrementParsedLines();
			}

			// Now that we've assigned our category membership, we need to order
			// things for standardized numbering
			foreach(Model model in Product.Models)
			{
				// Restarts at 0 for each model. The value returned by one category's ReorderPoints
				// seeds the next, so numbering continues across categories in their enumeration
				// order.
				int currGlobalIndex = 0;
				foreach(DNPBinaryOutputCategory cat in model.DNPEnviron.BinaryOutputCategories)
				{
					currGlobalIndex = cat.ReorderPoints(currGlobalIndex);
				}
			}

			// Computed from the line counter rather than the number of points created.
			return stats.CurrentLine - 2;
		}

		private void ThrowFieldEmptyError(HdrIndex indx, string file, int line)
		{
			throw new CSVParsingFieldEmptyException(DataSourceName, indx.ToString(), string.Format("{0}:{1}", file, line));
		}

		private void ThrowInvalidFieldError(HdrIndex indx, string val)
		{
			throw new CSVParsingInvalidFieldException(DataSourceName, indx.ToString(), val);
		}
	}
}
