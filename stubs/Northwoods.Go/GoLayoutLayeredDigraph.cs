// Stand-in for Northwoods GoDiagram (no registry serves it): a layered (Sugiyama-style) layout of a
// directed graph, flowing left to right, written from the calls in BaslerIXSATROLogicLibrary's and BaslerIXSATROLogicLibrary2's InteriorDecorator.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Northwoods.Go.Layout
{
    /// <summary>The nodes and links a layout arranges, taken from a document and then pruned.</summary>
    public class GoLayoutLayeredDigraphNetwork
    {
        private readonly List<GoObject> myNodes = new List<GoObject>();
        private readonly List<IGoLink> myLinks = new List<IGoLink>();

        public GoLayoutLayeredDigraphNetwork() { }

        internal IList<GoObject> Nodes { get { return myNodes.AsReadOnly(); } }
        internal IList<IGoLink> Links { get { return myLinks.AsReadOnly(); } }

        /// <summary>Adds the top-level nodes and links of <paramref name="coll"/>; links whose ends are not nodes here are left out at layout time.</summary>
        public void AddNodesAndLinksFromCollection(IGoCollection coll, bool deep)
        {
            // The deep argument is ignored here, so only the collection's own top-level items are
            // taken and nothing inside a group is reached; in the library, passing true also adds
            // the nodes and links held inside groups.
            if (coll == null) return;
            foreach (GoObject o in coll)
            {
                IGoLink l = o as IGoLink;
                if (l != null) { if (!myLinks.Contains(l)) myLinks.Add(l); }
                else if (!myNodes.Contains(o)) myNodes.Add(o);
            }
        }

        /// <summary>Takes a node (and its links) or a link out of the network; the document is untouched.</summary>
        public void DeleteNode(GoObject obj)
        {
            IGoLink l = obj as IGoLink;
            if (l != null) { myLinks.Remove(l); return; }
            if (!myNodes.Remove(obj)) return;
            myLinks.RemoveAll(k => NodeOf(k.FromPort) == obj || NodeOf(k.ToPort) == obj);
        }

        /// <summary>Takes a link out of the network; the document is untouched.</summary>
        public void DeleteLink(GoObject obj)
        {
            IGoLink l = obj as IGoLink;
            if (l != null) myLinks.Remove(l);
        }

        internal static GoObject NodeOf(IGoPort p)
        {
            if (p == null || p.GoObject == null) return null;
            return p.GoObject.TopLevelObject;
        }
    }

    /// <summary>Arranges a network in layers: sources at the left, each link pointing right.</summary>
    public class GoLayoutLayeredDigraph
    {
        public GoDocument Document { get; set; }
        public GoLayoutLayeredDigraphNetwork Network { get; set; }
        /// <summary>Space between nodes within one layer (vertical).</summary>
        public float ColumnSpacing { get; set; } = 25;
        /// <summary>Space between layers (horizontal).</summary>
        public float LayerSpacing { get; set; } = 25;
        private static readonly PointF ArrangementOrigin = new PointF(10, 10);

        public void PerformLayout()
        {
            if (Network == null)
            {
                Network = new GoLayoutLayeredDigraphNetwork();
                Network.AddNodesAndLinksFromCollection(Document, false);
            }
            List<GoObject> nodes = Network.Nodes.ToList();
            if (nodes.Count == 0) return;
            HashSet<GoObject> set = new HashSet<GoObject>(nodes);
            var edges = new List<KeyValuePair<GoObject, GoObject>>();
            foreach (IGoLink l in Network.Links)
            {
                GoObject a = GoLayoutLayeredDigraphNetwork.NodeOf(l.FromPort), b = GoLayoutLayeredDigraphNetwork.NodeOf(l.ToPort);
                if (a != null && b != null && a != b && set.Contains(a) && set.Contains(b)) edges.Add(new KeyValuePair<GoObject, GoObject>(a, b));
            }
            edges = RemoveCycles(nodes, edges);
            Dictionary<GoObject, int> layer = AssignLayers(nodes, edges);
            int layerCount = layer.Values.Max() + 1;
            var layers = new List<List<GoObject>>();
            for (int i = 0; i < layerCount; i++) layers.Add(nodes.Where(n => layer[n] == i).OrderBy(n => n.Top).ToList());
            OrderLayers(layers, edges);
            Place(layers);
            foreach (IGoLink l in Network.Links)
            {
                GoLink real = l as GoLink ?? (l is GoLabeledLink ? ((GoLabeledLink)l).RealLink : null);
                if (real != null) real.Reroute();
            }
        }

        /// <summary>Reverses the back edges found by a depth-first search so the graph has no cycles.</summary>
        private static List<KeyValuePair<GoObject, GoObject>> RemoveCycles(List<GoObject> nodes, List<KeyValuePair<GoObject, GoObject>> edges)
        {
            var state = new Dictionary<GoObject, int>();
            var result = new List<KeyValuePair<GoObject, GoObject>>();
            var outEdges = nodes.ToDictionary(n => n, n => edges.Where(e => e.Key == n).ToList());
            foreach (GoObject start in nodes.OrderBy(n => edges.Count(e => e.Value == n)))
            {
                if (state.ContainsKey(start)) continue;
                var stack = new Stack<KeyValuePair<GoObject, int>>();
                stack.Push(new KeyValuePair<GoObject, int>(start, 0));
                state[start] = 1;
                while (stack.Count > 0)
                {
                    var top = stack.Pop();
                    List<KeyValuePair<GoObject, GoObject>> outs = outEdges[top.Key];
                    if (top.Value < outs.Count)
                    {
                        stack.Push(new KeyValuePair<GoObject, int>(top.Key, top.Value + 1));
                        var e = outs[top.Value];
                        int s;
                        state.TryGetValue(e.Value, out s);
                        if (s == 1) result.Add(new KeyValuePair<GoObject, GoObject>(e.Value, e.Key));
                        else
                        {
                            result.Add(e);
                            if (s == 0) { state[e.Value] = 1; stack.Push(new KeyValuePair<GoObject, int>(e.Value, 0)); }
                        }
                    }
                    else state[top.Key] = 2;
                }
            }
            return result;
        }

        /// <summary>Each node goes one layer right of its furthest predecessor (longest path).</summary>
        private static Dictionary<GoObject, int> AssignLayers(List<GoObject> nodes, List<KeyValuePair<GoObject, GoObject>> edges)
        {
            var layer = nodes.ToDictionary(n => n, n => 0);
            var indeg = nodes.ToDictionary(n => n, n => edges.Count(e => e.Value == n));
            var queue = new Queue<GoObject>(nodes.Where(n => indeg[n] == 0));
            while (queue.Count > 0)
            {
                GoObject n = queue.Dequeue();
                foreach (var e in edges.Where(x => x.Key == n))
                {
                    layer[e.Value] = Math.Max(layer[e.Value], layer[n] + 1);
                    if (--indeg[e.Value] == 0) queue.Enqueue(e.Value);
                }
            }
            return layer;
        }

        /// <summary>Orders each layer by the average position of its neighbours (a few sweeps each way).</summary>
        private static void OrderLayers(List<List<GoObject>> layers, List<KeyValuePair<GoObject, GoObject>> edges)
        {
            for (int sweep = 0; sweep < 4; sweep++)
            {
                bool down = sweep % 2 == 0;
                for (int k = 1; k < layers.Count; k++)
                {
                    int i = down ? k : layers.Count - 1 - k;
                    int j = down ? i - 1 : i + 1;
                    var pos = new Dictionary<GoObject, int>();
                    for (int p = 0; p < layers[j].Count; p++) pos[layers[j][p]] = p;
                    var current = layers[i];
                    var keys = new Dictionary<GoObject, double>();
                    for (int p = 0; p < current.Count; p++)
                    {
                        GoObject n = current[p];
                        var nb = edges.Where(e => down ? e.Value == n && pos.ContainsKey(e.Key) : e.Key == n && pos.ContainsKey(e.Value))
                                      .Select(e => (double)pos[down ? e.Key : e.Value]).ToList();
                        keys[n] = nb.Count > 0 ? nb.Average() : p;
                    }
                    layers[i] = current.OrderBy(n => keys[n]).ToList();
                }
            }
        }

        private void Place(List<List<GoObject>> layers)
        {
            // Layers always advance along x, so this stub can only lay a graph out left to right,
            // whereas the library's layered layout also takes a direction setting for the other
            // three ways.
            float x = ArrangementOrigin.X;
            foreach (List<GoObject> l in layers)
            {
                if (l.Count == 0) continue;
                float y = ArrangementOrigin.Y;
                float width = l.Max(n => n.Width);
                foreach (GoObject n in l)
                {
                    n.Position = new PointF(x + (width - n.Width) / 2, y);
                    y += n.Height + ColumnSpacing;
                }
                x += width + LayerSpacing;
            }
        }
    }
}
