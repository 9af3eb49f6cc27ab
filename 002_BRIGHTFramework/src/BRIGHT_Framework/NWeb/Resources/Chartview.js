/* Chartview: no client behaviour of its own: no address serves the chart's picture (Chartview.mWrite has no handler in the files), and Mono has no chart engine (System.Web.DataVisualization). */
