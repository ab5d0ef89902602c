/*
 * Turns a formula string into a flat list of FormulaElement tokens in source order, and separately
 * lists the bracketed value names a formula mentions. Start trims the text and calls GetElement
 * repeatedly with a shared index passed by reference. Each helper reads one token and leaves that
 * index just past it. GetElement looks at the tokens already produced to tell unary signs from
 * binary ones. Function calls keep their arguments as raw strings cut out by GetParameters, so
 * nesting is not parsed here, and errors are reported by throwing rather than by returning a
 * partial result.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;

namespace Drarelin.Library.Formula
{
  /// <summary>
  /// A formula text to element parser 
  /// </summary>
  public class Parser
  {
    /// <summary>
    /// Returns an empty list for null or empty input. The loop ends only because every GetElement
    /// call either advances i or throws.
    /// </summary>
    public List<FormulaElement> Start(string formulaExp)
    {
      if (String.IsNullOrEmpty(formulaExp))
      {
        return new List<FormulaElement>();
      }

      // Trimming matters because GetElement skips whitespace inside its own loop and then reads
      // a[b] again. Without it, trailing blanks such as "1 " would move the index past the end and
      // raise an IndexOutOfRangeException.
      formulaExp = formulaExp.Trim();
      List<FormulaElement> elementList = new List<FormulaElement>();
      int i = 0;
      while (i < formulaExp.Length)
      {
        FormulaElement element = GetElement(formulaExp, ref i, elementList);
        elementList.Add(element);
      }
      return elementList;
    }

    /// <summary>
    /// Reads one token starting at b and moves b past it. Whitespace is consumed by looping rather
    /// than returned as an element. elementList is only read, to classify '+' and '-'.
    /// </summary>
    private FormulaElement GetElement(string a, ref int b, List<FormulaElement> elementList)
    {
      string nameContent;
      StringCollection parameters;
      char ch;
      while (true)
      {
        ch = a[b];

        switch (ch)
        {
          case '"': //string
            return new FormulaElement(GetString(a, ref b));

          case '\'': //char
            return new FormulaElement(GetChar(a, ref b));

          case '#': //DateTime
            return new FormulaElement(GetDateTime(a, ref b));

          case '[': //Value name
            nameContent = GetValueName(a, ref b);
            return new FormulaElement(nameContent, true);

          case ' ':
          case '\r':
          case '\n':
          case '\t':
            b++;
            break;

          // A sign is unary at the start or after any operator except ')'. In "-3" and "2*-1" the
          // '-' becomes Negative, while in "(2)-1" and "[x]-1" it becomes Minus. Any value element
          // before it, such as a string, number or name, gives the binary form.
          case '+':
            if (elementList.Count == 0)
            {
              b++;
              return new FormulaElement(Operator.Positive);
            }
            else if (elementList[elementList.Count - 1].DataType == ElementDataType.Operator &&
              elementList[elementList.Count - 1].Operator != Operator.RightPar)
            {
              b++;
              return new FormulaElement(Operator.Positive);
            }
            else
            {
              b++;
              return new FormulaElement(Operator.Plus);
            }

          case '-':
            if (elementList.Count == 0)
            {
              b++;
              return new FormulaElement(Operator.Negative);
            }
            else if (elementList[elementList.Count - 1].DataType == ElementDataType.Operator &&
              elementList[elementList.Count - 1].Operator != Operator.RightPar)
            {
              b++;
              return new FormulaElement(Operator.Negative);
            }
            else
            {
              b++;
              return new FormulaElement(Operator.Minus);
            }

          case '*':
            b++;
            return new FormulaElement(Operator.Mul);

          case '/':
            b++;
            return new FormulaElement(Operator.Div);

          // A single '=' is rejected and only "==" is accepted as equality. '&' and '|' below
          // likewise must be doubled.
          case '=':
            if (b + 1 < a.Length)
            {
              if (a[b + 1] == '=')
              {
                b += 2;
                return new FormulaElement(Operator.Eq);
              }
              else
              {
                throw new NotSupportedException("Invalid Operator '='");
              }
            }
            else
            {
              throw new NotSupportedException("Invalid Operator '='");
            }

          case '(':
            b++;
            return new FormulaElement(Operator.LeftPar);

          case ')':
            b++;
            return new FormulaElement(Operator.RightPar);

          case '&':
            if (b + 1 < a.Length)
            {
              if (a[b + 1] == '&')
              {
                b += 2;
                return new FormulaElement(Operator.And);
              }
              else
              {
                throw new NotSupportedException("Invalid Operator '&'");
              }
            }
            else
            {
              throw new NotSupportedException("Invalid Operator '&'");
            }

          case '|':
            if (b + 1 < a.Length)
            {
              if (a[b + 1] == '|')
              {
                b += 2;
                return new FormulaElement(Operator.Or);
              }
              else
              {
                throw new NotSupportedException("Invalid Operator '|'");
              }
            }
            else
            {
              throw new NotSupportedException("Invalid Operator '|'");
            }

          // The two-character form is checked first, so "!=" is read as NtEq instead of Not
          // followed by an '=' that would throw.
          case '!':
            if (b + 1 < a.Length && a[b + 1] == '=')
            {
              b += 2;
              return new FormulaElement(Operator.NtEq);
            }
            else
            {
              b++;
              return new FormulaElement(Operator.Not);
            }

          case '>':
            if (b + 1 < a.Length && a[b + 1] == '=')
            {
              b += 2;
              return new FormulaElement(Operator.GrEq);
            }
            else
            {
              b++;
              return new FormulaElement(Operator.Gr);
            }

          // Both "<=" and "<>" are recognised, and "<>" gives the same NtEq as "!=".
          case '<':
            if (b + 1 < a.Length && a[b + 1] == '=')
            {
              b += 2;
              return new FormulaElement(Operator.LsEq);
            }
            else if (b + 1 < a.Length && a[b + 1] == '>')
            {
              b += 2;
              return new FormulaElement(Operator.NtEq);
            }
            else
            {
              b++;
              return new FormulaElement(Operator.Ls);
            }
          default:
            if (Char.IsNumber(ch)) //number
            {
              return new FormulaElement(GetNumber(a, ref b));
            }
            // A letter starts a function call. The name is all text from here up to the next '('
            // in the formula, and GetParameters then reads the argument list starting at that '('.
            // A letter with no later '(' falls through to the exception.
            if ((ch >= 'A' && ch <= 'Z') || (ch >= 'a' && ch <= 'z')) //function name
            {
              int k = a.IndexOf('(', b);
              if (k > 0)
              {
                string functionName = a.Substring(b, k - b);
                b = k;
                parameters = GetParameters(a, ref b);
                return new FormulaElement(functionName, parameters);
              }
            }
            b++;
            throw new Exception("Invalid character '" + a);
        }
      }
    }

    /// <summary>
    /// Returns the text between the double quote at charIndex and the next double quote, with no
    /// escape handling, and leaves charIndex after the closing quote. For "ab"+1 at index 0, the
    /// closing quote is at 3, charIndex becomes 4, and Substring(1, 2) gives ab. GetChar and
    /// GetValueName below use the same arithmetic with ' and ].
    /// </summary>
    private string GetString(string text, ref int charIndex)
    {
      int start = charIndex;
      charIndex++;
      int i = text.IndexOf('"', charIndex);
      if (i == -1)
      {
        throw new Exception("The closing symbol \" was not found.");
      }
      charIndex = i + 1;
      return text.Substring(start + 1, charIndex - start - 2);

    }

    private string GetChar(string text, ref int charIndex)
    {
      int start = charIndex;
      charIndex++;
      int i = text.IndexOf('\'', charIndex);
      if (i == -1)
      {
        throw new Exception("The closing symbol ' was not found.");
      }
      charIndex = i + 1;
      return text.Substring(start + 1, charIndex - start - 2);

    }

    /// <summary>
    /// Reads the text between two '#' marks and converts it to a DateTime.
    /// </summary>
    private DateTime GetDateTime(string text, ref int charIndex)
    {
      int start = charIndex;
      charIndex++;
      int i = text.IndexOf('#', charIndex);
      if (i == -1)
      {
        throw new Exception("The closing symbol # was not found.");
      }
      charIndex = i + 1;
      string dt = text.Substring(start + 1, charIndex - start - 2);
      DateTime result;
      // This TryParse overload uses the current culture, so the same text can be accepted or
      // rejected depending on the machine's settings.
      if (DateTime.TryParse(dt, out result))
      {
        return result;
      }
      else
      {
        throw new ArgumentException(dt + " is not a valid DateTime");
      }

    }

    private string GetValueName(string text, ref int charIndex)
    {
      int start = charIndex;
      charIndex++;
      int i = text.IndexOf(']', charIndex);
      if (i == -1)
      {
        throw new Exception("The closing symbol ] was not found.");
      }
      charIndex = i + 1;
      return text.Substring(start + 1, charIndex - start - 2);
    }

    /// <summary>
    /// Consumes a run of digits and dots, stopping at the end of the text, and parses it with the
    /// invariant culture so '.' is always the decimal point. "12.5" gives 12.5, while "1.2.3" is
    /// consumed whole and then fails with an ArgumentException. Signs are not read here; a leading
    /// '-' arrives as a separate Negative element.
    /// </summary>
    private double GetNumber(string a, ref int b)
    {
      int start = b;
      while (Char.IsDigit(a[b]) || a[b] == '.')
      {
        b++;
        if (b == a.Length)
        {
          break;
        }
      }
      string tempStr = a.Substring(start, b - start);
      double result;
      if (Double.TryParse(tempStr, NumberStyles.Float, CultureInfo.InvariantCulture, out result))
      {
        return result;
      }
      else
      {
        throw new ArgumentException(tempStr + " is not a valid Double");
      }
    }

    /// <summary>
    /// Enters with charIndex on the '(' after a function name and leaves it just past the matching
    /// ')'. Arguments are returned as raw substrings split at top-level commas, so "max(1,(2,3))"
    /// yields "1" and "(2,3)". Quoted literals are skipped whole, so commas or brackets inside them
    /// neither split arguments nor change depth. Quoted arguments keep their quotes because start
    /// is not moved past them.
    /// </summary>
    private StringCollection GetParameters(string text, ref int charIndex)
    {
      charIndex++;
      int start = charIndex;
      StringCollection parameters = new StringCollection();
      string str;
      bool bExit = false;
      // parExp is the bracket depth. It starts at 1 for the opening '(' already passed, and commas
      // split arguments only at depth 1.
      int parExp = 1;
      bool bParFund = false;
      while (text.Length > charIndex && !bExit)
      {
        switch (text[charIndex])
        {
          case '\"': //字符串
            {
              str = GetString(text, ref charIndex);
              break;
            }
          case '\'': //字符
            {
              str = GetChar(text, ref charIndex);
              break;
            }
          case ',': //分隔符
            {
              // At a top-level comma the text since start is added even when it is empty, so
              // "f(,1)" yields "" and "1".
              if (parExp == 1)
              {
                if (charIndex - start >= 0)
                {
                  str = text.Substring(start, charIndex - start);
                  parameters.Add(str);
                }
                charIndex++;
                start = charIndex;
              }
              else
              {
                charIndex++;
              }
              break;
            }
          case '(':
            {
              parExp++;
              charIndex++;
              break;
            }
          case ')':
            {
              // The ')' that closes depth 1 ends the scan. An empty final argument is not added
              // here, so "f()" gives no parameters and "f(1,)" gives only "1".
              if (parExp == 1)
              {
                bParFund = true;
                bExit = true;
                if (charIndex - start > 0)
                {
                  str = text.Substring(start, charIndex - start);
                  parameters.Add(str);
                }
              }
              parExp--;
              charIndex++;
              break;
            }
          default:
            {
              charIndex++;
              break;
            }
        }

      }

      // Reaching the end of the text without the matching ')' throws.
      if (!bParFund)
      {
        throw new Exception("Didn't find the closing put the right brackets");
      }

      return parameters;
    }

    /// <summary>
    /// Scans the raw text rather than the token list and returns each [name] in order of
    /// appearance, duplicates included. Names inside function arguments are found too.
    /// </summary>
    public List<string> GetVariableNameList(string formulaExp)
    {
      List<string> result = new List<string>();

      int i = 0;
      while (i < formulaExp.Length)
      {
        char ch = formulaExp[i];
        switch (ch)
        {
          // Quoted literals are skipped whole, so a '[' inside a string or char literal is not
          // taken for a name. An unclosed quote throws here just as it does in parsing.
          case '"':
            GetString(formulaExp, ref i);
            break;

          case '\'':
            GetChar(formulaExp, ref i);
            break;

          case '[':
            string key =GetValueName(formulaExp, ref i);
            result.Add(key);
            break;

          default:
            i++;
            break;
        }
      }
      return result;
    }
  }
}
