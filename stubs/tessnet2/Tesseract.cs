// Stand-in for the tessnet2 Tesseract wrapper, with the members 002's OCR_Pdf calls. The OCR is
// done by Debian's tesseract program (packages tesseract-ocr and tesseract-ocr-ita): the image, or
// the given rectangle of it, goes to tesseract as PNG, read as one block of text (page segmentation
// mode 6, as a selected field is), and the words and their boxes are read from its TSV output. Box
// edges are in pixels of that rectangle.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Text;
using System.Threading;

namespace tessnet2
{
	public class Word
	{
		public string Text;
		public double Confidence;
		public int Left;
		public int Top;
		public int Right;
		public int Bottom;
	}

	public class Tesseract
	{
		public delegate void ProgressHandler(int percent);
		public delegate void OcrDoneHandler(List<Word> words);

		/// <summary>When set, DoOCR reads on another thread and hands the words here.</summary>
		public OcrDoneHandler OcrDone;
		public event ProgressHandler ProgressEvent;

		private string dataPath;
		private string language;
		private readonly Dictionary<string, string> variables = new Dictionary<string, string>();

		/// <summary>
		/// Takes the language data folder and the language; throws when tesseract does not list the
		/// language in that folder. The numeric mode is not used by the stand-in.
		/// </summary>
		public int Init(string path, string lang, bool numericMode)
		{
			string output;
			Run("--tessdata-dir " + Quote(path) + " --list-langs", out output);
			foreach (string line in output.Split('\n'))
				if (line.Trim() == lang) { dataPath = path; language = lang; return 0; }
			throw new ArgumentException("Tesseract: language '" + lang + "' not found in '" + path + "'.");
		}

		public bool SetVariable(string name, string value)
		{
			variables[name] = value;
			return true;
		}

		/// <summary>
		/// Reads the words in rect (the whole image when rect is empty). With OcrDone set it returns
		/// null at once and hands the words to OcrDone from another thread.
		/// </summary>
		public List<Word> DoOCR(Bitmap image, Rectangle rect)
		{
			if (dataPath == null) throw new InvalidOperationException("Tesseract: Init was not called.");
			Bitmap part = rect.IsEmpty ? new Bitmap(image) : image.Clone(rect, PixelFormat.Format24bppRgb);
			if (OcrDone == null) return Read(part);
			OcrDoneHandler done = OcrDone;
			Thread t = new Thread(() =>
			{
				List<Word> words;
				try { words = Read(part); }
				catch (Exception) { words = new List<Word>(); } // a failed read gives no words
				done(words);
			});
			t.IsBackground = true;
			t.Start();
			return null;
		}

		private List<Word> Read(Bitmap part)
		{
			Progress(0);
			string png = Path.Combine(Path.GetTempPath(), "tessnet2-" + Guid.NewGuid().ToString("N") + ".png");
			List<Word> words = new List<Word>();
			try
			{
				part.Save(png, ImageFormat.Png);
				part.Dispose();
				StringBuilder args = new StringBuilder(Quote(png) + " stdout --tessdata-dir " + Quote(dataPath) + " -l " + language + " --psm 6");
				foreach (KeyValuePair<string, string> v in variables)
					args.Append(" -c " + Quote(v.Key + "=" + v.Value));
				args.Append(" tsv");
				string tsv;
				if (Run(args.ToString(), out tsv) != 0) throw new InvalidOperationException(tsv);
				// level page block par line word left top width height conf text; level 5 is a word.
				foreach (string line in tsv.Split('\n'))
				{
					string[] c = line.TrimEnd('\r').Split('\t');
					if (c.Length < 12 || c[0] != "5" || c[11].Trim() == "") continue;
					Word w = new Word();
					w.Left = int.Parse(c[6]);
					w.Top = int.Parse(c[7]);
					w.Right = w.Left + int.Parse(c[8]);
					w.Bottom = w.Top + int.Parse(c[9]);
					w.Confidence = double.Parse(c[10], CultureInfo.InvariantCulture);
					w.Text = c[11];
					words.Add(w);
				}
			}
			finally
			{
				File.Delete(png);
			}
			Progress(100);
			return words;
		}

		private void Progress(int percent)
		{
			ProgressHandler p = ProgressEvent;
			if (p != null) p(percent);
		}

		private static string Quote(string s)
		{
			return "\"" + s + "\"";
		}

		private static int Run(string args, out string output)
		{
			ProcessStartInfo si = new ProcessStartInfo("tesseract", args);
			si.UseShellExecute = false;
			si.RedirectStandardOutput = true;
			si.RedirectStandardError = true;
			si.StandardOutputEncoding = Encoding.UTF8;
			// One thread: tesseract's OpenMP threads make a small image take seconds instead of a tenth.
			si.EnvironmentVariables["OMP_THREAD_LIMIT"] = "1";
			using (Process p = Process.Start(si))
			{
				string err = null;
				Thread t = new Thread(() => err = p.StandardError.ReadToEnd());
				t.Start();
				output = p.StandardOutput.ReadToEnd();
				t.Join();
				p.WaitForExit();
				if (p.ExitCode != 0) output += err;
				return p.ExitCode;
			}
		}
	}
}
