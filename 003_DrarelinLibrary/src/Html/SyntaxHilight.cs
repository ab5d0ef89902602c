/*
 * Colors angle-bracket markup in a RichTextBox by editing its RTF string. AddColoredText first
 * loads new text, and SetRtf works on existing content; both then patch the header and insert text
 * around each '<' and '>', treating '<!' and '-->' as comment bounds. The edited string is
 * assigned back to Rtf.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Drarelin.Library.Html
{
	public static class SyntaxHilight
	{
		// Methods
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void AddColoredText(string strTextToAdd, RichTextBox rtb)
		{
			// Clearing then appending makes the control generate fresh RTF for the plain text.
			rtb.Clear();
			rtb.AppendText(strTextToAdd);
			if (!string.IsNullOrEmpty(rtb.Rtf))
			{
				string rtf = rtb.Rtf;
				int num = rtf.IndexOf(ResourceHost.LocalizedStrings.GetString(300));
				if (num != -1)
				{
					int num2 = rtf.IndexOf('}', num);
					// Removes from the marker up to but not including the next '}', then puts
					// string 322 in its place.
					rtf = rtf.Remove(num, num2 - num);
					rtf = rtf.Insert(num, ResourceHost.LocalizedStrings.GetString(322));
				}
				else
				{
					int num3 = rtf.IndexOf(ResourceHost.LocalizedStrings.GetString(474));
					int num4 = rtf.IndexOf('{', num3);
					if (num4 == -1)
					{
						num4 = (rtf.IndexOf('}', num3) - 1);
					}
					rtf = rtf.Insert(num4, ResourceHost.LocalizedStrings.GetString(486));
				}
				for (int i = 0; i < rtf.Length; i++)
				{
					if (rtf[i] == '<')
					{
						// For '<!', the insert goes at i+4, after the four characters of "<!--".
						if (rtf[i + 1] == '!')
						{
							rtf = rtf.Insert(i + 4, ResourceHost.LocalizedStrings.GetString(642));
						}
						else
						{
							rtf = rtf.Insert(i + 1, ResourceHost.LocalizedStrings.GetString(656));
						}
						rtf = rtf.Insert(i, ResourceHost.LocalizedStrings.GetString(670));
						// The index moves past the text just inserted before the bracket, so the
						// same '<' is not met again.
						i += 6;
					}
					else if (rtf[i] == '>')
					{
						rtf = rtf.Insert(i + 1, ResourceHost.LocalizedStrings.GetString(684));
						// A '>' after '-' closes a comment; inserting at i-2 puts text before the
						// "--" of "-->".
						if (rtf[i - 1] == '-')
						{
							rtf = rtf.Insert(i - 2, ResourceHost.LocalizedStrings.GetString(670));
							i += 8;
						}
						else
						{
							rtf = rtf.Insert(i, ResourceHost.LocalizedStrings.GetString(670));
							i += 6;
						}
					}
				}
				rtb.Rtf = rtf;
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetRtf(RichTextBox rtb)
		{
			string text = rtb.Rtf;
			if (text == null)
			{
				text = string.Empty;
			}
			int num = text.IndexOf(ResourceHost.LocalizedStrings.GetString(300));
			if (num != -1)
			{
				int num2 = text.IndexOf('}', num);
				text = text.Remove(num, num2 - num);
				text = text.Insert(num, ResourceHost.LocalizedStrings.GetString(322));
			}
			else
			{
				// As in AddColoredText, the insert point is found after the second marker, so the
				// text stays inside the RTF header.
				int num3 = text.IndexOf(ResourceHost.LocalizedStrings.GetString(474));
				int startIndex = text.IndexOf('{', num3);
				if (startIndex == -1)
				{
					startIndex = (text.IndexOf('}', num3) - 1);
				}
				text = text.Insert(startIndex, ResourceHost.LocalizedStrings.GetString(486));
			}
			for (int i = 0; i < text.Length; i++)
			{
				if (text[i] == '<')
				{
					if (text[i + 1] == '!')
					{
						text = text.Insert(i + 4, ResourceHost.LocalizedStrings.GetString(642));
					}
					else
					{
						text = text.Insert(i + 1, ResourceHost.LocalizedStrings.GetString(656));
					}
					text = text.Insert(i, ResourceHost.LocalizedStrings.GetString(670));
					i += 6;
				}
				else if (text[i] == '>')
				{
					text = text.Insert(i + 1, ResourceHost.LocalizedStrings.GetString(684));
					if (text[i - 1] == '-')
					{
						text = text.Insert(i - 2, ResourceHost.LocalizedStrings.GetString(670));
						i += 8;
					}
					else
					{
						text = text.Insert(i, ResourceHost.LocalizedStrings.GetString(670));
						i += 6;
					}
				}
			}
			rtb.Rtf = text;
		}
	}
}
