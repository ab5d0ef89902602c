/*
 * A value type for a grid cell address, equal when both indices match; Empty is (-1, -1), the same
 * pair Cell.Position gives for a cell not placed in a row.
 */
using System;

namespace Reporting.Library
{
    /// <summary>
    /// A cell position in the report grid: row index and column index.
    /// </summary>
    public struct Position : IEquatable<Position>
    {
        public static readonly Position Empty = new Position(-1, -1);

        public Position(int rowIndex, int columnIndex)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
        }

        public int RowIndex { get; }
        public int ColumnIndex { get; }

        public bool IsEmpty => RowIndex == Empty.RowIndex && ColumnIndex == Empty.ColumnIndex;

        public bool Equals(Position other) => RowIndex == other.RowIndex && ColumnIndex == other.ColumnIndex;
        public override bool Equals(object obj) => obj is Position p && Equals(p);
        /// <summary>
        /// The row index is shifted into the high bits and XORed with the column, so (2,3) hashes
        /// to 131075.
        /// </summary>
        public override int GetHashCode() => (RowIndex << 16) ^ ColumnIndex;
        public override string ToString() => "(" + RowIndex + "," + ColumnIndex + ")";
    }
}
