/*
 * Holds a rectangular block of cells as a top-left and a bottom-right Position. Both constructors
 * pass through AdjustRange, so the corners can be given in any order. Contains tests membership
 * with inclusive bounds, and RowsCount and ColumnsCount come from the same normalized corners.
 * Equality compares the corners by value, and both equality operators and GetHashCode are built on
 * that one comparison.
 */
using System;
using Reporting.Library;

namespace Drarelin.Library
{
    /// <summary>
    /// 范围
    /// 表示一个开始位置和结束位置构成的一个区域
    /// </summary>
    public class Range
    {
        /// <summary>
        /// 无效范围(公用)
        /// </summary>
        public static readonly Range Empty = new Range( Position.Empty, Position.Empty );

        /// <summary>
        /// 是否是无效范围
        /// </summary>
        public bool IsEmpty => StartPosition.IsEmpty && EndPosition.IsEmpty;

        /// <summary>
        /// 开始位置
        /// </summary>
        public Position StartPosition { get; private set; }
        /// <summary>
        /// 结束位置
        /// </summary>
        public Position EndPosition { get; private set; }

        /// <summary>
        /// 行数
        /// </summary>
        public int RowsCount => ( EndPosition.RowIndex - StartPosition.RowIndex + 1 );
        /// <summary>
        /// 列数
        /// </summary>
        public int ColumnsCount => ( EndPosition.ColumnIndex - StartPosition.ColumnIndex + 1 );

        /// <summary>
        /// 普通构造
        /// </summary>
        /// <param name="pStart"></param>
        /// <param name="pEnd"></param>
        public Range(Position pStart, Position pEnd)
        {
            StartPosition = pStart;
            EndPosition = pEnd;

            // This runs after both corners are set so that later code can assume Start is the
            // smaller corner. For example, (5,2) and (1,7) become (1,2) and (5,7), giving
            // RowsCount 5 and ColumnsCount 6 rather than negative counts.
            AdjustRange();
        }
        /// <summary>
        /// Range构造1
        /// </summary>
        /// <param name="startRowIndex">开始行号</param>
        /// <param name="startColumnIndex">开始列号</param>
        /// <param name="endRowIndex">结束行号</param>
        /// <param name="endColumnIndex">结束列号</param>
        public Range(int startRowIndex, int startColumnIndex, int endRowIndex, int endColumnIndex)
        {
            StartPosition = new Position( startRowIndex, startColumnIndex );
            EndPosition = new Position( endRowIndex, endColumnIndex );

            AdjustRange();
        }

        /// <summary>
        /// 重新调整范围
        /// </summary>
        private void AdjustRange()
        {
            // Rows and columns are ordered independently, so mixed corners such as bottom-left and
            // top-right are also turned into top-left and bottom-right.
            int startRow = Math.Min( StartPosition.RowIndex, EndPosition.RowIndex );
            int startCol = Math.Min( StartPosition.ColumnIndex, EndPosition.ColumnIndex );

            int endtRow = Math.Max( StartPosition.RowIndex, EndPosition.RowIndex );
            int endCol = Math.Max( StartPosition.ColumnIndex, EndPosition.ColumnIndex );

            StartPosition = new Position(startRow, startCol);
            EndPosition = new Position(endtRow, endCol);
        }

        /// <summary>
        /// 检查一个位置是否在范围内
        /// </summary>
        /// <param name="p">位置</param>
        /// <returns></returns>
        public bool Contains(Position p)
        {
            return Contains( p.RowIndex, p.ColumnIndex );
        }
        /// <summary>
        /// 检查一个位置是否在范围内
        /// </summary>
        /// <param name="rowIndex">行</param>
        /// <param name="columnIndex">列</param>
        /// <returns></returns>
        public bool Contains(int rowIndex, int columnIndex)
        {
            // All four bounds are inclusive. A single-cell range (3,3)-(3,3) contains only (3,3),
            // and a row or column on the edge counts as inside.
            return (rowIndex >= StartPosition.RowIndex)  &&
                   (rowIndex <= EndPosition.RowIndex)    &&
                   (columnIndex >= StartPosition.ColumnIndex) &&
                   (columnIndex <= EndPosition.ColumnIndex);
        }

        /// <summary>
        /// 范围比较
        /// </summary>
        /// <param name="r"></param>
        /// <returns></returns>
        public bool Equals(Range r)
        {
            // Because both ranges were normalized at construction, ranges built from opposite
            // corners of the same block compare equal here.
            return ( StartPosition.Equals(r.StartPosition) && EndPosition.Equals(r.EndPosition) );
        }

        public static bool operator == (Range r1, Range r2)
        {
            // The static object.Equals is used for the null check so this operator does not call
            // itself. If either side is null, the result is true only when both sides are null.
            if (Equals(r1, null) || Equals(r2, null))
            {
                return Equals(r1, r2);
            }

            return r1.Equals(r2);
        }
        public static bool operator != (Range r1, Range r2)
        {
            if (Equals(r1, null) || Equals(r2, null))
            {
                return !Equals(r1, r2);
            }

            return !r1.Equals(r2);
        }

        public override bool Equals(object obj)
        {
            Range r = obj as Range;
            // This null check goes through the overloaded operator, which handles a null argument
            // through its own branch.
            if (r == null)
            {
                return false;
            }

            return Equals(r);
        }

        public override int GetHashCode()
        {
            // The four indices are shifted by different amounts (0, 13, 26 and 7 bits) before XOR.
            // This keeps equal values in different corners from cancelling out. Only the values
            // that Equals compares are hashed.
            return (StartPosition.RowIndex) ^
                   ((StartPosition.ColumnIndex << 13) | (StartPosition.ColumnIndex >> 19)) ^
                   ((EndPosition.RowIndex << 26) | (EndPosition.RowIndex >> 6)) ^
                   ((EndPosition.ColumnIndex << 7) | (EndPosition.ColumnIndex >> 25));
        }

        public override string ToString()
        {
            return StartPosition.ToString() + " - " + EndPosition.ToString();
        }
    }
}
