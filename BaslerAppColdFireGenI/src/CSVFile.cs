/*
 * Splits comma-separated text into string arrays one line at a time, and supplies static helpers
 * that check a header row and pad short rows. A CSVFile wraps a single StreamReader, so each
 * GetLine or Shift call consumes the next line; parsers read the header first, then loop until
 * null comes back. CSVStatistics counts lines starting from 1. The exception types build their
 * messages from a source name, a column name and a value or location.
 */
using System;
using System.IO;
using System.Text.RegularExpressions;

namespace Basler.AppColdFireGenI
{
	public class CSVFile 
	{
		private StreamReader			_csvStream;
		/// <summary>
		/// Splits on commas that are followed by an even number of quote characters up to the end
		/// of the line, which means commas outside quoted text: a,"b,c",d gives a, "b,c" and d,
		/// with the quotes left in the fields.
		/// </summary>
		private Regex					_csvRegex = new Regex( ",(?=(?:[^\"]*\"[^\"]*\")*(?![^\"]*\"))");

		public CSVFile(FileStream stream)
		{
			_csvStream = new StreamReader(stream);
		}

		public CSVFile(Stream stream)
		{
			_csvStream = new StreamReader(stream);
		}

		public CSVFile(string file)
		{
			_csvStream = new StreamReader(file);
		}
		
		public string[] Shift()
		{
			return GetLine();
		}

		public string[] GetLine()
		{
			string		line;
			string[]	fields;

			// Null marks the end of the stream; an empty line still yields one empty field.
			line = _csvStream.ReadLine();
			if(line == null)
				return null;
			fields = ParseLine(line);

			return fields;
		}
	
		private string[] ParseLine( string line)
		{
			return _csvRegex.Split( line);
		}

		public static void VerifyHeader(string[] actual, string[] expected)
		{
			if( actual.Length != expected.Length)
			{
				throw new CSVVerifyHeaderException( String.Format( "Acutal header length ({0}) does not equal expected header length ({1})",
															actual.Length,expected.Length));
			}

			for(int i = 0; i < actual.Length; i++)
			{
				// Exact, case-sensitive match with no trimming; the message gives a 1-based column
				// number.
				if( actual[i].Equals(expected[i]) == false)
				{
					throw new CSVVerifyHeaderException( String.Format( "Header column {0} does not match expected value '{1}'",
																		i+1,expected[i]));
				}
			}
		}

		public static string [] NormalizeRow( string [] fields, int len)
		{
			string [] outline = new string [len];
			
			// fields must hold no more than len entries, or this loop throws
			// IndexOutOfRangeException; for example, two fields padded to len 3 become those two
			// values plus String.Empty.
			for(int i=0; i<fields.Length; i++)
			{
				outline[i] = fields[i];
			}
			for(int i=fields.Length; i<len; i++)
			{
				outline[i] = String.Empty;
			}

			return outline;
		}
	}
	//----------------------------------------------------------------------
	//CSVStatistics
	public class CSVStatistics
	{
		private int		line;

		public CSVStatistics()
		{
			line = 1;
		}

		public int CurrentLine
		{
			get { return line;}
		}

		public void IncrementParsedLines()
		{
			line++;
		}
	}
	//----------------------------------------------------------------------
	//CSVVerifyHeaderException
	public class CSVVerifyHeaderException : Exception
	{
		public CSVVerifyHeaderException( string name)
			: base( name) 
		{
		}
	}

	//----------------------------------------------------------------------
	//CSVParsingInvalidFieldException
	public class CSVParsingInvalidFieldException : Exception
	{
		
		private const string str = "Invalid Field";
		public CSVParsingInvalidFieldException( string type, string field, string val)
			: base(String.Format("{0} - {1}:{2} => '{3}'",CSVParsingInvalidFieldException.str ,type, field, val))
		{
		}
	}

	//----------------------------------------------------------------------
	//CSVParsingFieldEmptyException
	public class CSVParsingFieldEmptyException : Exception
	{
		private const string str = "cannot be empty.";

		public CSVParsingFieldEmptyException(string type, string field) : 
			base( String.Format("{0}.{1} {2}",type, field, CSVParsingFieldEmptyException.str))
		{
		}
		
		public CSVParsingFieldEmptyException(string type, string field, string loc) : 
			base( String.Format("{0}.{1} {2} - {3}",type, field, CSVParsingFieldEmptyException.str,loc))
		{
		}

	}
}
