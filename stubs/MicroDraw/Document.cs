// Stand-in for the MicroDraw ActiveX control, which cannot be had here: the drawing it holds
// (objects by ID, block definitions, layers, text styles) and the undo history of its changes.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace AxMICRODRAWOCXLib
{
    internal sealed class Block
    {
        public int Id;
        public string Name, Note = "";
        public double BaseX, BaseY;
        public List<Shape> Shapes = new List<Shape>();
    }

    internal sealed class Layer
    {
        public int Id;
        public string Name;
        public Color Color = Color.White;
        public int LineType, Flags;
    }

    internal sealed class TextStyle
    {
        public string Name, Font = "", BigFont = "";
        public double Height, WidthScale = 1, Angle;
    }

    /// <summary>
    /// Objects (list -1) and block definitions (list -5) share one ID counter; IDs start at 1, so
    /// 0 means none. Each change of either goes through Set, which keeps how to undo and redo it;
    /// changes between Begin and End form one undo step. Layers and styles are not undone.
    /// </summary>
    internal sealed class Document
    {
        public readonly SortedDictionary<int, Shape> Shapes = new SortedDictionary<int, Shape>();
        public readonly SortedDictionary<int, Block> Blocks = new SortedDictionary<int, Block>();
        public readonly Dictionary<string, Layer> Layers = new Dictionary<string, Layer>(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, TextStyle> Styles = new Dictionary<string, TextStyle>(StringComparer.OrdinalIgnoreCase);
        public string CurrentLayer = "0";
        int nextId = 1;
        readonly Stack<List<Action[]>> undo = new Stack<List<Action[]>>(), redo = new Stack<List<Action[]>>();
        List<Action[]> group;
        int groupDepth;

        public Document()
        {
            AddLayer("0", Color.White, 0);
        }

        public int NewId()
        {
            return nextId++;
        }

        public Layer AddLayer(string name, Color color, int lineType)
        {
            Layer l;
            if (!Layers.TryGetValue(name, out l))
            {
                l = new Layer { Id = NewId(), Name = name };
                Layers[name] = l;
            }
            l.Color = color;
            l.LineType = lineType;
            return l;
        }

        public Block FindBlock(string name)
        {
            foreach (Block b in Blocks.Values)
                if (string.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase)) return b;
            return null;
        }

        /// <summary>The colour an object is painted in: its own, else its layer's.</summary>
        public Color ColorOf(Shape s)
        {
            if (s.Color.HasValue) return Colors.FromValue(s.Color.Value);
            Layer l;
            return Layers.TryGetValue(s.Layer ?? "", out l) ? l.Color : Color.White;
        }

        /// <summary>Puts value under key (null removes it), keeping the change for undo.</summary>
        public void Set<TKey, TValue>(IDictionary<TKey, TValue> items, TKey key, TValue value) where TValue : class
        {
            TValue old;
            items.TryGetValue(key, out old);
            Action doIt = () => Store(items, key, value), undoIt = () => Store(items, key, old);
            doIt();
            redo.Clear();
            if (groupDepth > 0)
                group.Add(new[] { undoIt, doIt });
            else
                undo.Push(new List<Action[]> { new[] { undoIt, doIt } });
        }

        static void Store<TKey, TValue>(IDictionary<TKey, TValue> items, TKey key, TValue value) where TValue : class
        {
            if (value == null)
                items.Remove(key);
            else
                items[key] = value;
        }

        public void Begin()
        {
            if (groupDepth++ == 0) group = new List<Action[]>();
        }

        public void End()
        {
            if (groupDepth == 0 || --groupDepth > 0) return;
            if (group.Count > 0) undo.Push(group);
            group = null;
        }

        public bool CanUndo
        {
            get { return undo.Count > 0; }
        }

        public bool CanRedo
        {
            get { return redo.Count > 0; }
        }

        public void Undo()
        {
            if (undo.Count == 0) return;
            List<Action[]> step = undo.Pop();
            for (int i = step.Count - 1; i >= 0; i--) step[i][0]();
            redo.Push(step);
        }

        public void Redo()
        {
            if (redo.Count == 0) return;
            List<Action[]> step = redo.Pop();
            foreach (Action[] change in step) change[1]();
            undo.Push(step);
        }
    }
}
